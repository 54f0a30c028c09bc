Partial Class FrmPDD
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"
    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPDD))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmbOpcao = New System.Windows.Forms.ComboBox()
        Me._fmeAux_3 = New System.Windows.Forms.GroupBox()
        Me.chkBaixaJudice = New System.Windows.Forms.CheckBox()
        Me.dtpBaixa = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_6 = New System.Windows.Forms.Label()
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
        Me.txtResTol = New System.Windows.Forms.TextBox()
        Me.dtpBase = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me.lblCodigoBanco = New System.Windows.Forms.Label()
        Me.lblDescricaoBanco = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me.cmdAnalisar = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdRegistrar = New System.Windows.Forms.Button()
        Me.cmdRetirar = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.fmeSituacao = New System.Windows.Forms.GroupBox()
        Me.chkDesativados = New System.Windows.Forms.CheckBox()
        Me.chkCortados = New System.Windows.Forms.CheckBox()
        Me.chkDesligados = New System.Windows.Forms.CheckBox()
        Me.chkLigados = New System.Windows.Forms.CheckBox()
        Me.chkJudice = New System.Windows.Forms.CheckBox()
        Me.chkIluminacaoPublica = New System.Windows.Forms.CheckBox()
        Me.txtLimiteIluminacaoPublica = New System.Windows.Forms.TextBox()
        Me.chkServicoPublico = New System.Windows.Forms.CheckBox()
        Me.txtLimiteServicoPublico = New System.Windows.Forms.TextBox()
        Me.chkPoderPublico = New System.Windows.Forms.CheckBox()
        Me.txtLimitePoderPublico = New System.Windows.Forms.TextBox()
        Me.chkConsumoProprio = New System.Windows.Forms.CheckBox()
        Me.txtLimiteConsumoProprio = New System.Windows.Forms.TextBox()
        Me.chkComercial = New System.Windows.Forms.CheckBox()
        Me.txtLimiteComercial = New System.Windows.Forms.TextBox()
        Me.txtLimiteIndustrial = New System.Windows.Forms.TextBox()
        Me.txtLimiteRural = New System.Windows.Forms.TextBox()
        Me.txtLimiteResidencialBxRenda = New System.Windows.Forms.TextBox()
        Me.txtLimiteResidencial = New System.Windows.Forms.TextBox()
        Me.chkResidencial = New System.Windows.Forms.CheckBox()
        Me.chkResidencialBxRenda = New System.Windows.Forms.CheckBox()
        Me.chkRural = New System.Windows.Forms.CheckBox()
        Me.chkIndustrial = New System.Windows.Forms.CheckBox()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me.lblQtdeFaturasTotal = New System.Windows.Forms.Label()
        Me.lblQtdeFaturasJudice = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me.lblQtdeFaturas = New System.Windows.Forms.Label()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._fmeAux_3.SuspendLayout()
        Me._fmeAux_2.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        Me.fmeSituacao.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbOpcao
        '
        Me.cmbOpcao.BackColor = System.Drawing.SystemColors.Window
        Me.cmbOpcao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbOpcao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpcao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbOpcao.Location = New System.Drawing.Point(207, 15)
        Me.cmbOpcao.Name = "cmbOpcao"
        Me.cmbOpcao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbOpcao.Size = New System.Drawing.Size(232, 25)
        Me.cmbOpcao.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmbOpcao, "Selecione o que você deseja fazer.")
        '
        '_fmeAux_3
        '
        Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_3.Controls.Add(Me.chkBaixaJudice)
        Me._fmeAux_3.Controls.Add(Me.dtpBaixa)
        Me._fmeAux_3.Controls.Add(Me._lblAux_6)
        Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
        Me._fmeAux_3.Location = New System.Drawing.Point(882, 1)
        Me._fmeAux_3.Name = "_fmeAux_3"
        Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_3.Size = New System.Drawing.Size(98, 122)
        Me._fmeAux_3.TabIndex = 50
        Me._fmeAux_3.TabStop = False
        Me._fmeAux_3.Text = "Baixa"
        '
        'chkBaixaJudice
        '
        Me.chkBaixaJudice.BackColor = System.Drawing.SystemColors.Control
        Me.chkBaixaJudice.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBaixaJudice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBaixaJudice.Location = New System.Drawing.Point(8, 73)
        Me.chkBaixaJudice.Name = "chkBaixaJudice"
        Me.chkBaixaJudice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBaixaJudice.Size = New System.Drawing.Size(86, 20)
        Me.chkBaixaJudice.TabIndex = 52
        Me.chkBaixaJudice.Text = "em Júdice"
        Me.chkBaixaJudice.UseVisualStyleBackColor = False
        '
        'dtpBaixa
        '
        Me.dtpBaixa.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBaixa.Location = New System.Drawing.Point(8, 42)
        Me.dtpBaixa.Name = "dtpBaixa"
        Me.dtpBaixa.Size = New System.Drawing.Size(81, 24)
        Me.dtpBaixa.TabIndex = 51
        '
        '_lblAux_6
        '
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(8, 25)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(80, 11)
        Me._lblAux_6.TabIndex = 53
        Me._lblAux_6.Text = "Data da Baixa:"
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.txtResTol)
        Me._fmeAux_2.Controls.Add(Me.cmbOpcao)
        Me._fmeAux_2.Controls.Add(Me.dtpBase)
        Me._fmeAux_2.Controls.Add(Me._lblAux_3)
        Me._fmeAux_2.Controls.Add(Me.lblCodigoBanco)
        Me._fmeAux_2.Controls.Add(Me.lblDescricaoBanco)
        Me._fmeAux_2.Controls.Add(Me._lblAux_1)
        Me._fmeAux_2.Controls.Add(Me._lblAux_2)
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(5, 1)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(875, 42)
        Me._fmeAux_2.TabIndex = 0
        Me._fmeAux_2.TabStop = False
        Me._fmeAux_2.Text = "Outros"
        '
        'txtResTol
        '
        Me.txtResTol.AcceptsReturn = True
        Me.txtResTol.BackColor = System.Drawing.SystemColors.Window
        Me.txtResTol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtResTol.Location = New System.Drawing.Point(508, 15)
        Me.txtResTol.MaxLength = 3
        Me.txtResTol.Name = "txtResTol"
        Me.txtResTol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResTol.Size = New System.Drawing.Size(40, 24)
        Me.txtResTol.TabIndex = 6
        Me.txtResTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dtpBase
        '
        Me.dtpBase.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBase.Location = New System.Drawing.Point(75, 15)
        Me.dtpBase.Name = "dtpBase"
        Me.dtpBase.Size = New System.Drawing.Size(92, 24)
        Me.dtpBase.TabIndex = 2
        '
        '_lblAux_3
        '
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(446, 20)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(59, 11)
        Me._lblAux_3.TabIndex = 5
        Me._lblAux_3.Text = "+Tolerância:"
        '
        'lblCodigoBanco
        '
        Me.lblCodigoBanco.BackColor = System.Drawing.SystemColors.Control
        Me.lblCodigoBanco.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCodigoBanco.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCodigoBanco.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCodigoBanco.Location = New System.Drawing.Point(582, 14)
        Me.lblCodigoBanco.Name = "lblCodigoBanco"
        Me.lblCodigoBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCodigoBanco.Size = New System.Drawing.Size(62, 22)
        Me.lblCodigoBanco.TabIndex = 7
        Me.lblCodigoBanco.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDescricaoBanco
        '
        Me.lblDescricaoBanco.BackColor = System.Drawing.SystemColors.Control
        Me.lblDescricaoBanco.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDescricaoBanco.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescricaoBanco.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDescricaoBanco.Location = New System.Drawing.Point(648, 14)
        Me.lblDescricaoBanco.Name = "lblDescricaoBanco"
        Me.lblDescricaoBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescricaoBanco.Size = New System.Drawing.Size(223, 22)
        Me.lblDescricaoBanco.TabIndex = 8
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(169, 19)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(53, 17)
        Me._lblAux_1.TabIndex = 3
        Me._lblAux_1.Text = "Opção:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(6, 20)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(80, 11)
        Me._lblAux_2.TabIndex = 1
        Me._lblAux_2.Text = "Vencimento:"
        '
        'cmdAnalisar
        '
        Me.cmdAnalisar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAnalisar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAnalisar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAnalisar.Image = CType(resources.GetObject("cmdAnalisar.Image"), System.Drawing.Image)
        Me.cmdAnalisar.Location = New System.Drawing.Point(5, 125)
        Me.cmdAnalisar.Name = "cmdAnalisar"
        Me.cmdAnalisar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAnalisar.Size = New System.Drawing.Size(73, 57)
        Me.cmdAnalisar.TabIndex = 31
        Me.cmdAnalisar.Text = "&Analisar"
        Me.cmdAnalisar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAnalisar.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.Location = New System.Drawing.Point(5, 182)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
        Me.cmdImprimir.TabIndex = 32
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdRegistrar
        '
        Me.cmdRegistrar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRegistrar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRegistrar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRegistrar.Image = CType(resources.GetObject("cmdRegistrar.Image"), System.Drawing.Image)
        Me.cmdRegistrar.Location = New System.Drawing.Point(5, 239)
        Me.cmdRegistrar.Name = "cmdRegistrar"
        Me.cmdRegistrar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRegistrar.Size = New System.Drawing.Size(73, 57)
        Me.cmdRegistrar.TabIndex = 33
        Me.cmdRegistrar.Text = "Regi&strar"
        Me.cmdRegistrar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdRegistrar.UseVisualStyleBackColor = False
        '
        'cmdRetirar
        '
        Me.cmdRetirar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRetirar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRetirar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRetirar.Image = CType(resources.GetObject("cmdRetirar.Image"), System.Drawing.Image)
        Me.cmdRetirar.Location = New System.Drawing.Point(5, 296)
        Me.cmdRetirar.Name = "cmdRetirar"
        Me.cmdRetirar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRetirar.Size = New System.Drawing.Size(73, 57)
        Me.cmdRetirar.TabIndex = 34
        Me.cmdRetirar.Text = "R&etirar"
        Me.cmdRetirar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdRetirar.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.Location = New System.Drawing.Point(5, 353)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.TabIndex = 35
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(5, 428)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(930, 17)
        Me.ProgressBar.TabIndex = 39
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.fmeSituacao)
        Me._fmeAux_0.Controls.Add(Me.chkJudice)
        Me._fmeAux_0.Controls.Add(Me.chkIluminacaoPublica)
        Me._fmeAux_0.Controls.Add(Me.txtLimiteIluminacaoPublica)
        Me._fmeAux_0.Controls.Add(Me.chkServicoPublico)
        Me._fmeAux_0.Controls.Add(Me.txtLimiteServicoPublico)
        Me._fmeAux_0.Controls.Add(Me.chkPoderPublico)
        Me._fmeAux_0.Controls.Add(Me.txtLimitePoderPublico)
        Me._fmeAux_0.Controls.Add(Me.chkConsumoProprio)
        Me._fmeAux_0.Controls.Add(Me.txtLimiteConsumoProprio)
        Me._fmeAux_0.Controls.Add(Me.chkComercial)
        Me._fmeAux_0.Controls.Add(Me.txtLimiteComercial)
        Me._fmeAux_0.Controls.Add(Me.txtLimiteIndustrial)
        Me._fmeAux_0.Controls.Add(Me.txtLimiteRural)
        Me._fmeAux_0.Controls.Add(Me.txtLimiteResidencialBxRenda)
        Me._fmeAux_0.Controls.Add(Me.txtLimiteResidencial)
        Me._fmeAux_0.Controls.Add(Me.chkResidencial)
        Me._fmeAux_0.Controls.Add(Me.chkResidencialBxRenda)
        Me._fmeAux_0.Controls.Add(Me.chkRural)
        Me._fmeAux_0.Controls.Add(Me.chkIndustrial)
        Me._fmeAux_0.Controls.Add(Me._lblAux_5)
        Me._fmeAux_0.Controls.Add(Me._lblAux_4)
        Me._fmeAux_0.Controls.Add(Me.lblQtdeFaturasTotal)
        Me._fmeAux_0.Controls.Add(Me.lblQtdeFaturasJudice)
        Me._fmeAux_0.Controls.Add(Me._lblAux_0)
        Me._fmeAux_0.Controls.Add(Me.lblQtdeFaturas)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(5, 42)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(875, 80)
        Me._fmeAux_0.TabIndex = 9
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Tolerância de dias em atraso"
        '
        'fmeSituacao
        '
        Me.fmeSituacao.BackColor = System.Drawing.SystemColors.Control
        Me.fmeSituacao.Controls.Add(Me.chkDesativados)
        Me.fmeSituacao.Controls.Add(Me.chkCortados)
        Me.fmeSituacao.Controls.Add(Me.chkDesligados)
        Me.fmeSituacao.Controls.Add(Me.chkLigados)
        Me.fmeSituacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeSituacao.Location = New System.Drawing.Point(638, 8)
        Me.fmeSituacao.Name = "fmeSituacao"
        Me.fmeSituacao.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeSituacao.Size = New System.Drawing.Size(89, 69)
        Me.fmeSituacao.TabIndex = 45
        Me.fmeSituacao.TabStop = False
        Me.fmeSituacao.Text = "Situação"
        '
        'chkDesativados
        '
        Me.chkDesativados.BackColor = System.Drawing.SystemColors.Control
        Me.chkDesativados.Checked = True
        Me.chkDesativados.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDesativados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDesativados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDesativados.Location = New System.Drawing.Point(6, 51)
        Me.chkDesativados.Name = "chkDesativados"
        Me.chkDesativados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDesativados.Size = New System.Drawing.Size(79, 16)
        Me.chkDesativados.TabIndex = 49
        Me.chkDesativados.Text = "Desativados"
        Me.chkDesativados.UseVisualStyleBackColor = False
        '
        'chkCortados
        '
        Me.chkCortados.BackColor = System.Drawing.SystemColors.Control
        Me.chkCortados.Checked = True
        Me.chkCortados.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCortados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCortados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCortados.Location = New System.Drawing.Point(6, 38)
        Me.chkCortados.Name = "chkCortados"
        Me.chkCortados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCortados.Size = New System.Drawing.Size(79, 16)
        Me.chkCortados.TabIndex = 48
        Me.chkCortados.Text = "Cortados"
        Me.chkCortados.UseVisualStyleBackColor = False
        '
        'chkDesligados
        '
        Me.chkDesligados.BackColor = System.Drawing.SystemColors.Control
        Me.chkDesligados.Checked = True
        Me.chkDesligados.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDesligados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDesligados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDesligados.Location = New System.Drawing.Point(6, 25)
        Me.chkDesligados.Name = "chkDesligados"
        Me.chkDesligados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDesligados.Size = New System.Drawing.Size(79, 17)
        Me.chkDesligados.TabIndex = 47
        Me.chkDesligados.Text = "Desligados"
        Me.chkDesligados.UseVisualStyleBackColor = False
        '
        'chkLigados
        '
        Me.chkLigados.BackColor = System.Drawing.SystemColors.Control
        Me.chkLigados.Checked = True
        Me.chkLigados.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLigados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLigados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLigados.Location = New System.Drawing.Point(6, 12)
        Me.chkLigados.Name = "chkLigados"
        Me.chkLigados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLigados.Size = New System.Drawing.Size(79, 15)
        Me.chkLigados.TabIndex = 46
        Me.chkLigados.Text = "Ligados"
        Me.chkLigados.UseVisualStyleBackColor = False
        '
        'chkJudice
        '
        Me.chkJudice.BackColor = System.Drawing.SystemColors.Control
        Me.chkJudice.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkJudice.Checked = True
        Me.chkJudice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkJudice.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkJudice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkJudice.Location = New System.Drawing.Point(511, 48)
        Me.chkJudice.Name = "chkJudice"
        Me.chkJudice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkJudice.Size = New System.Drawing.Size(84, 18)
        Me.chkJudice.TabIndex = 28
        Me.chkJudice.Text = "em Júdice"
        Me.chkJudice.UseVisualStyleBackColor = False
        '
        'chkIluminacaoPublica
        '
        Me.chkIluminacaoPublica.BackColor = System.Drawing.SystemColors.Control
        Me.chkIluminacaoPublica.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIluminacaoPublica.Checked = True
        Me.chkIluminacaoPublica.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIluminacaoPublica.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIluminacaoPublica.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIluminacaoPublica.Location = New System.Drawing.Point(511, 20)
        Me.chkIluminacaoPublica.Name = "chkIluminacaoPublica"
        Me.chkIluminacaoPublica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIluminacaoPublica.Size = New System.Drawing.Size(84, 18)
        Me.chkIluminacaoPublica.TabIndex = 26
        Me.chkIluminacaoPublica.Text = "Ilumin.Púb."
        Me.chkIluminacaoPublica.UseVisualStyleBackColor = False
        '
        'txtLimiteIluminacaoPublica
        '
        Me.txtLimiteIluminacaoPublica.AcceptsReturn = True
        Me.txtLimiteIluminacaoPublica.BackColor = System.Drawing.SystemColors.Window
        Me.txtLimiteIluminacaoPublica.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLimiteIluminacaoPublica.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLimiteIluminacaoPublica.Location = New System.Drawing.Point(597, 17)
        Me.txtLimiteIluminacaoPublica.MaxLength = 3
        Me.txtLimiteIluminacaoPublica.Name = "txtLimiteIluminacaoPublica"
        Me.txtLimiteIluminacaoPublica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLimiteIluminacaoPublica.Size = New System.Drawing.Size(40, 24)
        Me.txtLimiteIluminacaoPublica.TabIndex = 27
        Me.txtLimiteIluminacaoPublica.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkServicoPublico
        '
        Me.chkServicoPublico.BackColor = System.Drawing.SystemColors.Control
        Me.chkServicoPublico.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkServicoPublico.Checked = True
        Me.chkServicoPublico.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkServicoPublico.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkServicoPublico.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkServicoPublico.Location = New System.Drawing.Point(384, 48)
        Me.chkServicoPublico.Name = "chkServicoPublico"
        Me.chkServicoPublico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkServicoPublico.Size = New System.Drawing.Size(84, 17)
        Me.chkServicoPublico.TabIndex = 24
        Me.chkServicoPublico.Text = "Serv.Publico"
        Me.chkServicoPublico.UseVisualStyleBackColor = False
        '
        'txtLimiteServicoPublico
        '
        Me.txtLimiteServicoPublico.AcceptsReturn = True
        Me.txtLimiteServicoPublico.BackColor = System.Drawing.SystemColors.Window
        Me.txtLimiteServicoPublico.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLimiteServicoPublico.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLimiteServicoPublico.Location = New System.Drawing.Point(470, 45)
        Me.txtLimiteServicoPublico.MaxLength = 3
        Me.txtLimiteServicoPublico.Name = "txtLimiteServicoPublico"
        Me.txtLimiteServicoPublico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLimiteServicoPublico.Size = New System.Drawing.Size(40, 24)
        Me.txtLimiteServicoPublico.TabIndex = 25
        Me.txtLimiteServicoPublico.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkPoderPublico
        '
        Me.chkPoderPublico.BackColor = System.Drawing.SystemColors.Control
        Me.chkPoderPublico.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPoderPublico.Checked = True
        Me.chkPoderPublico.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPoderPublico.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPoderPublico.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPoderPublico.Location = New System.Drawing.Point(384, 20)
        Me.chkPoderPublico.Name = "chkPoderPublico"
        Me.chkPoderPublico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPoderPublico.Size = New System.Drawing.Size(84, 17)
        Me.chkPoderPublico.TabIndex = 22
        Me.chkPoderPublico.Text = "Poder Público"
        Me.chkPoderPublico.UseVisualStyleBackColor = False
        '
        'txtLimitePoderPublico
        '
        Me.txtLimitePoderPublico.AcceptsReturn = True
        Me.txtLimitePoderPublico.BackColor = System.Drawing.SystemColors.Window
        Me.txtLimitePoderPublico.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLimitePoderPublico.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLimitePoderPublico.Location = New System.Drawing.Point(470, 17)
        Me.txtLimitePoderPublico.MaxLength = 3
        Me.txtLimitePoderPublico.Name = "txtLimitePoderPublico"
        Me.txtLimitePoderPublico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLimitePoderPublico.Size = New System.Drawing.Size(40, 24)
        Me.txtLimitePoderPublico.TabIndex = 23
        Me.txtLimitePoderPublico.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkConsumoProprio
        '
        Me.chkConsumoProprio.BackColor = System.Drawing.SystemColors.Control
        Me.chkConsumoProprio.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkConsumoProprio.Checked = True
        Me.chkConsumoProprio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkConsumoProprio.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkConsumoProprio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkConsumoProprio.Location = New System.Drawing.Point(257, 48)
        Me.chkConsumoProprio.Name = "chkConsumoProprio"
        Me.chkConsumoProprio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkConsumoProprio.Size = New System.Drawing.Size(84, 18)
        Me.chkConsumoProprio.TabIndex = 20
        Me.chkConsumoProprio.Text = "Cons.Próprio"
        Me.chkConsumoProprio.UseVisualStyleBackColor = False
        '
        'txtLimiteConsumoProprio
        '
        Me.txtLimiteConsumoProprio.AcceptsReturn = True
        Me.txtLimiteConsumoProprio.BackColor = System.Drawing.SystemColors.Window
        Me.txtLimiteConsumoProprio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLimiteConsumoProprio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLimiteConsumoProprio.Location = New System.Drawing.Point(343, 45)
        Me.txtLimiteConsumoProprio.MaxLength = 3
        Me.txtLimiteConsumoProprio.Name = "txtLimiteConsumoProprio"
        Me.txtLimiteConsumoProprio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLimiteConsumoProprio.Size = New System.Drawing.Size(40, 24)
        Me.txtLimiteConsumoProprio.TabIndex = 21
        Me.txtLimiteConsumoProprio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkComercial
        '
        Me.chkComercial.BackColor = System.Drawing.SystemColors.Control
        Me.chkComercial.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkComercial.Checked = True
        Me.chkComercial.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkComercial.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkComercial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkComercial.Location = New System.Drawing.Point(257, 20)
        Me.chkComercial.Name = "chkComercial"
        Me.chkComercial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkComercial.Size = New System.Drawing.Size(84, 18)
        Me.chkComercial.TabIndex = 18
        Me.chkComercial.Text = "Comercial"
        Me.chkComercial.UseVisualStyleBackColor = False
        '
        'txtLimiteComercial
        '
        Me.txtLimiteComercial.AcceptsReturn = True
        Me.txtLimiteComercial.BackColor = System.Drawing.SystemColors.Window
        Me.txtLimiteComercial.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLimiteComercial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLimiteComercial.Location = New System.Drawing.Point(343, 17)
        Me.txtLimiteComercial.MaxLength = 3
        Me.txtLimiteComercial.Name = "txtLimiteComercial"
        Me.txtLimiteComercial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLimiteComercial.Size = New System.Drawing.Size(40, 24)
        Me.txtLimiteComercial.TabIndex = 19
        Me.txtLimiteComercial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimiteIndustrial
        '
        Me.txtLimiteIndustrial.AcceptsReturn = True
        Me.txtLimiteIndustrial.BackColor = System.Drawing.SystemColors.Window
        Me.txtLimiteIndustrial.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLimiteIndustrial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLimiteIndustrial.Location = New System.Drawing.Point(216, 45)
        Me.txtLimiteIndustrial.MaxLength = 3
        Me.txtLimiteIndustrial.Name = "txtLimiteIndustrial"
        Me.txtLimiteIndustrial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLimiteIndustrial.Size = New System.Drawing.Size(40, 24)
        Me.txtLimiteIndustrial.TabIndex = 17
        Me.txtLimiteIndustrial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimiteRural
        '
        Me.txtLimiteRural.AcceptsReturn = True
        Me.txtLimiteRural.BackColor = System.Drawing.SystemColors.Window
        Me.txtLimiteRural.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLimiteRural.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLimiteRural.Location = New System.Drawing.Point(216, 17)
        Me.txtLimiteRural.MaxLength = 3
        Me.txtLimiteRural.Name = "txtLimiteRural"
        Me.txtLimiteRural.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLimiteRural.Size = New System.Drawing.Size(40, 24)
        Me.txtLimiteRural.TabIndex = 15
        Me.txtLimiteRural.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimiteResidencialBxRenda
        '
        Me.txtLimiteResidencialBxRenda.AcceptsReturn = True
        Me.txtLimiteResidencialBxRenda.BackColor = System.Drawing.SystemColors.Window
        Me.txtLimiteResidencialBxRenda.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLimiteResidencialBxRenda.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLimiteResidencialBxRenda.Location = New System.Drawing.Point(89, 45)
        Me.txtLimiteResidencialBxRenda.MaxLength = 3
        Me.txtLimiteResidencialBxRenda.Name = "txtLimiteResidencialBxRenda"
        Me.txtLimiteResidencialBxRenda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLimiteResidencialBxRenda.Size = New System.Drawing.Size(40, 24)
        Me.txtLimiteResidencialBxRenda.TabIndex = 13
        Me.txtLimiteResidencialBxRenda.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLimiteResidencial
        '
        Me.txtLimiteResidencial.AcceptsReturn = True
        Me.txtLimiteResidencial.BackColor = System.Drawing.SystemColors.Window
        Me.txtLimiteResidencial.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLimiteResidencial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLimiteResidencial.Location = New System.Drawing.Point(89, 17)
        Me.txtLimiteResidencial.MaxLength = 3
        Me.txtLimiteResidencial.Name = "txtLimiteResidencial"
        Me.txtLimiteResidencial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLimiteResidencial.Size = New System.Drawing.Size(40, 24)
        Me.txtLimiteResidencial.TabIndex = 11
        Me.txtLimiteResidencial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkResidencial
        '
        Me.chkResidencial.BackColor = System.Drawing.SystemColors.Control
        Me.chkResidencial.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkResidencial.Checked = True
        Me.chkResidencial.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkResidencial.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkResidencial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkResidencial.Location = New System.Drawing.Point(3, 20)
        Me.chkResidencial.Name = "chkResidencial"
        Me.chkResidencial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResidencial.Size = New System.Drawing.Size(84, 16)
        Me.chkResidencial.TabIndex = 10
        Me.chkResidencial.Text = "Residencial"
        Me.chkResidencial.UseVisualStyleBackColor = False
        '
        'chkResidencialBxRenda
        '
        Me.chkResidencialBxRenda.BackColor = System.Drawing.SystemColors.Control
        Me.chkResidencialBxRenda.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkResidencialBxRenda.Checked = True
        Me.chkResidencialBxRenda.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkResidencialBxRenda.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkResidencialBxRenda.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkResidencialBxRenda.Location = New System.Drawing.Point(3, 48)
        Me.chkResidencialBxRenda.Name = "chkResidencialBxRenda"
        Me.chkResidencialBxRenda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResidencialBxRenda.Size = New System.Drawing.Size(84, 17)
        Me.chkResidencialBxRenda.TabIndex = 12
        Me.chkResidencialBxRenda.Text = "R.Bx.Renda"
        Me.chkResidencialBxRenda.UseVisualStyleBackColor = False
        '
        'chkRural
        '
        Me.chkRural.BackColor = System.Drawing.SystemColors.Control
        Me.chkRural.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRural.Checked = True
        Me.chkRural.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRural.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRural.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRural.Location = New System.Drawing.Point(130, 20)
        Me.chkRural.Name = "chkRural"
        Me.chkRural.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRural.Size = New System.Drawing.Size(84, 18)
        Me.chkRural.TabIndex = 14
        Me.chkRural.Text = "Rural"
        Me.chkRural.UseVisualStyleBackColor = False
        '
        'chkIndustrial
        '
        Me.chkIndustrial.BackColor = System.Drawing.SystemColors.Control
        Me.chkIndustrial.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIndustrial.Checked = True
        Me.chkIndustrial.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIndustrial.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIndustrial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIndustrial.Location = New System.Drawing.Point(130, 48)
        Me.chkIndustrial.Name = "chkIndustrial"
        Me.chkIndustrial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIndustrial.Size = New System.Drawing.Size(84, 18)
        Me.chkIndustrial.TabIndex = 16
        Me.chkIndustrial.Text = "Industrial"
        Me.chkIndustrial.UseVisualStyleBackColor = False
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(728, 59)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(43, 17)
        Me._lblAux_5.TabIndex = 44
        Me._lblAux_5.Text = "Total:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(728, 36)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(85, 17)
        Me._lblAux_4.TabIndex = 43
        Me._lblAux_4.Text = "Qtde Júdice:"
        '
        'lblQtdeFaturasTotal
        '
        Me.lblQtdeFaturasTotal.BackColor = System.Drawing.SystemColors.Control
        Me.lblQtdeFaturasTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQtdeFaturasTotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQtdeFaturasTotal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQtdeFaturasTotal.Location = New System.Drawing.Point(796, 54)
        Me.lblQtdeFaturasTotal.Name = "lblQtdeFaturasTotal"
        Me.lblQtdeFaturasTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQtdeFaturasTotal.Size = New System.Drawing.Size(75, 22)
        Me.lblQtdeFaturasTotal.TabIndex = 42
        Me.lblQtdeFaturasTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblQtdeFaturasJudice
        '
        Me.lblQtdeFaturasJudice.BackColor = System.Drawing.SystemColors.Control
        Me.lblQtdeFaturasJudice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQtdeFaturasJudice.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQtdeFaturasJudice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQtdeFaturasJudice.Location = New System.Drawing.Point(796, 31)
        Me.lblQtdeFaturasJudice.Name = "lblQtdeFaturasJudice"
        Me.lblQtdeFaturasJudice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQtdeFaturasJudice.Size = New System.Drawing.Size(75, 22)
        Me.lblQtdeFaturasJudice.TabIndex = 41
        Me.lblQtdeFaturasJudice.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(728, 14)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(92, 17)
        Me._lblAux_0.TabIndex = 29
        Me._lblAux_0.Text = "Qtde Faturas:"
        '
        'lblQtdeFaturas
        '
        Me.lblQtdeFaturas.BackColor = System.Drawing.SystemColors.Control
        Me.lblQtdeFaturas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQtdeFaturas.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQtdeFaturas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQtdeFaturas.Location = New System.Drawing.Point(796, 9)
        Me.lblQtdeFaturas.Name = "lblQtdeFaturas"
        Me.lblQtdeFaturas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQtdeFaturas.Size = New System.Drawing.Size(75, 22)
        Me.lblQtdeFaturas.TabIndex = 30
        Me.lblQtdeFaturas.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.mfgDados)
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(80, 119)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(900, 292)
        Me._fmeAux_1.TabIndex = 36
        Me._fmeAux_1.TabStop = False
        '
        'mfgDados
        '
        Me.mfgDados.Location = New System.Drawing.Point(3, 9)
        Me.mfgDados.Name = "mfgDados"
        Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDados.Size = New System.Drawing.Size(1113, 350)
        Me.mfgDados.TabIndex = 37
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(5, 412)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(972, 17)
        Me.lblInfo.TabIndex = 38
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(934, 428)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 40
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FrmPDD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(983, 449)
        Me.ControlBox = False
        Me.Controls.Add(Me._fmeAux_3)
        Me.Controls.Add(Me._fmeAux_2)
        Me.Controls.Add(Me.cmdAnalisar)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdRegistrar)
        Me.Controls.Add(Me.cmdRetirar)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(206, 103)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPDD"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PCLD - Provisão de Créditos de Liquidação Duvidosa"
        Me._fmeAux_3.ResumeLayout(False)
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_2.PerformLayout()
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        Me.fmeSituacao.ResumeLayout(False)
        Me._fmeAux_1.ResumeLayout(False)
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
