Partial Class frmImpFaturas
	Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer"
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkSomenteMGDistribuida = New System.Windows.Forms.CheckBox
		Me.chkSomenteMicroGeracao = New System.Windows.Forms.CheckBox
		Me.chkMsgTarAjuste = New System.Windows.Forms.CheckBox
		Me.fmeAux = New System.Windows.Forms.GroupBox
		Me.chk_Reaviso = New System.Windows.Forms.CheckBox
		Me.chkFatComplementar = New System.Windows.Forms.CheckBox
		Me.chkFrenteVerso = New System.Windows.Forms.CheckBox
		Me.chkNew = New System.Windows.Forms.CheckBox
		Me.chkQuitacaoDebito = New System.Windows.Forms.CheckBox
		Me.chkVerso = New System.Windows.Forms.CheckBox
		Me.chkNfTrans = New System.Windows.Forms.CheckBox
		Me.chkFaturaEmail = New System.Windows.Forms.CheckBox
		Me.fmeGrupo = New System.Windows.Forms.GroupBox
		Me.opbGrupoA = New System.Windows.Forms.RadioButton
		Me.opbGrupoB = New System.Windows.Forms.RadioButton
		Me.fmeReferencia = New System.Windows.Forms.GroupBox
		Me.dtpMesAno = New System.Windows.Forms.DateTimePicker
		Me.lblMesAno = New System.Windows.Forms.Label
		Me.cmdMensagem = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.fmeTipo = New System.Windows.Forms.Panel
		Me.opbFatura = New System.Windows.Forms.RadioButton
		Me.fmeFatura = New System.Windows.Forms.GroupBox
		Me.opbAvulsa = New System.Windows.Forms.RadioButton
		Me.txtNumNf = New System.Windows.Forms.TextBox
		Me.opbFaixa = New System.Windows.Forms.RadioButton
		Me.txtNumNfIni = New System.Windows.Forms.TextBox
		Me.txtNumNfFim = New System.Windows.Forms.TextBox
		Me.lblNumero = New System.Windows.Forms.Label
		Me.lblIni = New System.Windows.Forms.Label
		Me.lblFim = New System.Windows.Forms.Label
		Me.opbZLC = New System.Windows.Forms.RadioButton
		Me.fmeZLC = New System.Windows.Forms.GroupBox
		Me.chkVerificaCriaTempItemFatura = New System.Windows.Forms.CheckBox
		Me.chkOpcional = New System.Windows.Forms.CheckBox
		Me.cmdLocalizaReimpressao = New System.Windows.Forms.Button
		Me.txtZona = New System.Windows.Forms.TextBox
		Me.txtLivro = New System.Windows.Forms.TextBox
		Me.txtConta = New System.Windows.Forms.TextBox
		Me.dtpAnoMesIni = New System.Windows.Forms.DateTimePicker
		Me.dtpAnoMesFim = New System.Windows.Forms.DateTimePicker
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me.lblZlc = New System.Windows.Forms.Label
		Me.lblNomeUC = New System.Windows.Forms.Label
		Me.opbSelecao = New System.Windows.Forms.RadioButton
		Me.fmeSelecao = New System.Windows.Forms.GroupBox
		Me.cmdSelecionar = New System.Windows.Forms.Button
		Me.lvsVenc = New System.Windows.Forms.ListView
		Me.lvsRota = New System.Windows.Forms.ListView
		Me.lvsTarifas = New System.Windows.Forms.ListView
		Me.fmeFiltroClasses = New System.Windows.Forms.GroupBox
		Me.lsvClasses = New System.Windows.Forms.ListView
		Me.lblPerc = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.fmeFiltros = New System.Windows.Forms.GroupBox
		Me.chkFaturaIndividualPDF = New System.Windows.Forms.CheckBox
		Me.chkFaturaReaviso = New System.Windows.Forms.CheckBox
		Me.cmbFilterEndereco = New System.Windows.Forms.ComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.chkImprimirFaturaBoleto = New System.Windows.Forms.CheckBox
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.chkEnviarFaturaEmail = New System.Windows.Forms.CheckBox
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.chkajuste = New System.Windows.Forms.CheckBox
		Me.grpFaturaMobile = New System.Windows.Forms.GroupBox
		Me.chkFaturaMobile = New System.Windows.Forms.CheckBox
		Me.fmeAux.SuspendLayout()
		Me.fmeGrupo.SuspendLayout()
		Me.fmeReferencia.SuspendLayout()
		Me.fmeTipo.SuspendLayout()
		Me.fmeFatura.SuspendLayout()
		Me.fmeZLC.SuspendLayout()
		Me.fmeSelecao.SuspendLayout()
		Me.fmeFiltroClasses.SuspendLayout()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fmeFiltros.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.grpFaturaMobile.SuspendLayout()
		Me.SuspendLayout()
		'
		'chkSomenteMGDistribuida
		'
		Me.chkSomenteMGDistribuida.BackColor = System.Drawing.SystemColors.Control
		Me.chkSomenteMGDistribuida.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSomenteMGDistribuida.Font = New System.Drawing.Font("Tahoma", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSomenteMGDistribuida.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSomenteMGDistribuida.Location = New System.Drawing.Point(6, 61)
		Me.chkSomenteMGDistribuida.Name = "chkSomenteMGDistribuida"
		Me.chkSomenteMGDistribuida.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSomenteMGDistribuida.Size = New System.Drawing.Size(250, 26)
		Me.chkSomenteMGDistribuida.TabIndex = 53
		Me.chkSomenteMGDistribuida.TabStop = False
		Me.chkSomenteMGDistribuida.Text = "GD - Recebe Geração"
		Me.chkSomenteMGDistribuida.UseVisualStyleBackColor = False
		'
		'chkSomenteMicroGeracao
		'
		Me.chkSomenteMicroGeracao.BackColor = System.Drawing.SystemColors.Control
		Me.chkSomenteMicroGeracao.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSomenteMicroGeracao.Font = New System.Drawing.Font("Tahoma", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSomenteMicroGeracao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSomenteMicroGeracao.Location = New System.Drawing.Point(8, 25)
		Me.chkSomenteMicroGeracao.Name = "chkSomenteMicroGeracao"
		Me.chkSomenteMicroGeracao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSomenteMicroGeracao.Size = New System.Drawing.Size(176, 24)
		Me.chkSomenteMicroGeracao.TabIndex = 52
		Me.chkSomenteMicroGeracao.TabStop = False
		Me.chkSomenteMicroGeracao.Text = "GD - Geração"
		Me.chkSomenteMicroGeracao.UseVisualStyleBackColor = False
		'
		'chkMsgTarAjuste
		'
		Me.chkMsgTarAjuste.BackColor = System.Drawing.SystemColors.Control
		Me.chkMsgTarAjuste.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMsgTarAjuste.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMsgTarAjuste.ForeColor = System.Drawing.Color.Red
		Me.chkMsgTarAjuste.Location = New System.Drawing.Point(442, 623)
		Me.chkMsgTarAjuste.Name = "chkMsgTarAjuste"
		Me.chkMsgTarAjuste.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMsgTarAjuste.Size = New System.Drawing.Size(158, 23)
		Me.chkMsgTarAjuste.TabIndex = 51
		Me.chkMsgTarAjuste.Text = "Mensagem Tarifa Ajuste"
		Me.chkMsgTarAjuste.UseVisualStyleBackColor = False
		Me.chkMsgTarAjuste.Visible = False
		'
		'fmeAux
		'
		Me.fmeAux.BackColor = System.Drawing.SystemColors.Control
		Me.fmeAux.Controls.Add(Me.chk_Reaviso)
		Me.fmeAux.Controls.Add(Me.chkFatComplementar)
		Me.fmeAux.Controls.Add(Me.chkFrenteVerso)
		Me.fmeAux.Controls.Add(Me.chkNew)
		Me.fmeAux.Controls.Add(Me.chkQuitacaoDebito)
		Me.fmeAux.Controls.Add(Me.chkVerso)
		Me.fmeAux.Controls.Add(Me.chkNfTrans)
		Me.fmeAux.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeAux.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.Location = New System.Drawing.Point(298, 6)
		Me.fmeAux.Name = "fmeAux"
		Me.fmeAux.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeAux.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeAux.Size = New System.Drawing.Size(172, 152)
		Me.fmeAux.TabIndex = 6
		Me.fmeAux.TabStop = False
		Me.fmeAux.Text = "Outros"
		'
		'chk_Reaviso
		'
		Me.chk_Reaviso.BackColor = System.Drawing.SystemColors.Control
		Me.chk_Reaviso.Cursor = System.Windows.Forms.Cursors.Default
		Me.chk_Reaviso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chk_Reaviso.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chk_Reaviso.Location = New System.Drawing.Point(7, 128)
		Me.chk_Reaviso.Name = "chk_Reaviso"
		Me.chk_Reaviso.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chk_Reaviso.Size = New System.Drawing.Size(147, 18)
		Me.chk_Reaviso.TabIndex = 13
		Me.chk_Reaviso.Text = "Reaviso"
		Me.chk_Reaviso.UseVisualStyleBackColor = False
		'
		'chkFatComplementar
		'
		Me.chkFatComplementar.BackColor = System.Drawing.SystemColors.Control
		Me.chkFatComplementar.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFatComplementar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFatComplementar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFatComplementar.Location = New System.Drawing.Point(7, 71)
		Me.chkFatComplementar.Name = "chkFatComplementar"
		Me.chkFatComplementar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFatComplementar.Size = New System.Drawing.Size(162, 18)
		Me.chkFatComplementar.TabIndex = 9
		Me.chkFatComplementar.Text = "Fat.Complementar"
		Me.chkFatComplementar.UseVisualStyleBackColor = False
		'
		'chkFrenteVerso
		'
		Me.chkFrenteVerso.BackColor = System.Drawing.SystemColors.Control
		Me.chkFrenteVerso.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFrenteVerso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFrenteVerso.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFrenteVerso.Location = New System.Drawing.Point(7, 109)
		Me.chkFrenteVerso.Name = "chkFrenteVerso"
		Me.chkFrenteVerso.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFrenteVerso.Size = New System.Drawing.Size(162, 18)
		Me.chkFrenteVerso.TabIndex = 12
		Me.chkFrenteVerso.Text = "Frente / Verso"
		Me.chkFrenteVerso.UseVisualStyleBackColor = False
		'
		'chkNew
		'
		Me.chkNew.BackColor = System.Drawing.SystemColors.Control
		Me.chkNew.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkNew.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNew.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkNew.Location = New System.Drawing.Point(7, 52)
		Me.chkNew.Name = "chkNew"
		Me.chkNew.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkNew.Size = New System.Drawing.Size(162, 18)
		Me.chkNew.TabIndex = 11
		Me.chkNew.Text = "Pelo Novo"
		Me.chkNew.UseVisualStyleBackColor = False
		'
		'chkQuitacaoDebito
		'
		Me.chkQuitacaoDebito.BackColor = System.Drawing.SystemColors.Control
		Me.chkQuitacaoDebito.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkQuitacaoDebito.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkQuitacaoDebito.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkQuitacaoDebito.Location = New System.Drawing.Point(7, 33)
		Me.chkQuitacaoDebito.Name = "chkQuitacaoDebito"
		Me.chkQuitacaoDebito.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkQuitacaoDebito.Size = New System.Drawing.Size(162, 16)
		Me.chkQuitacaoDebito.TabIndex = 10
		Me.chkQuitacaoDebito.Text = "Quitação de Débito"
		Me.chkQuitacaoDebito.UseVisualStyleBackColor = False
		'
		'chkVerso
		'
		Me.chkVerso.BackColor = System.Drawing.SystemColors.Control
		Me.chkVerso.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkVerso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkVerso.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkVerso.Location = New System.Drawing.Point(7, 90)
		Me.chkVerso.Name = "chkVerso"
		Me.chkVerso.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkVerso.Size = New System.Drawing.Size(139, 18)
		Me.chkVerso.TabIndex = 8
		Me.chkVerso.Text = "Verso Fatura"
		Me.chkVerso.UseVisualStyleBackColor = False
		'
		'chkNfTrans
		'
		Me.chkNfTrans.BackColor = System.Drawing.SystemColors.Control
		Me.chkNfTrans.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkNfTrans.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNfTrans.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkNfTrans.Location = New System.Drawing.Point(7, 14)
		Me.chkNfTrans.Name = "chkNfTrans"
		Me.chkNfTrans.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkNfTrans.Size = New System.Drawing.Size(147, 18)
		Me.chkNfTrans.TabIndex = 7
		Me.chkNfTrans.Text = "Em Faturamento"
		Me.chkNfTrans.UseVisualStyleBackColor = False
		'
		'chkFaturaEmail
		'
		Me.chkFaturaEmail.BackColor = System.Drawing.SystemColors.Control
		Me.chkFaturaEmail.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFaturaEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFaturaEmail.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFaturaEmail.Location = New System.Drawing.Point(9, 64)
		Me.chkFaturaEmail.Name = "chkFaturaEmail"
		Me.chkFaturaEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFaturaEmail.Size = New System.Drawing.Size(120, 18)
		Me.chkFaturaEmail.TabIndex = 13
		Me.chkFaturaEmail.Text = "Fatura por Email"
		Me.chkFaturaEmail.UseVisualStyleBackColor = False
		'
		'fmeGrupo
		'
		Me.fmeGrupo.BackColor = System.Drawing.SystemColors.Control
		Me.fmeGrupo.Controls.Add(Me.opbGrupoA)
		Me.fmeGrupo.Controls.Add(Me.opbGrupoB)
		Me.fmeGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeGrupo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeGrupo.Location = New System.Drawing.Point(7, 6)
		Me.fmeGrupo.Name = "fmeGrupo"
		Me.fmeGrupo.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeGrupo.Size = New System.Drawing.Size(285, 80)
		Me.fmeGrupo.TabIndex = 0
		Me.fmeGrupo.TabStop = False
		Me.fmeGrupo.Text = "Grupo"
		'
		'opbGrupoA
		'
		Me.opbGrupoA.BackColor = System.Drawing.SystemColors.Control
		Me.opbGrupoA.Checked = True
		Me.opbGrupoA.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbGrupoA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opbGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbGrupoA.Location = New System.Drawing.Point(7, 20)
		Me.opbGrupoA.Name = "opbGrupoA"
		Me.opbGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbGrupoA.Size = New System.Drawing.Size(183, 21)
		Me.opbGrupoA.TabIndex = 1
		Me.opbGrupoA.TabStop = True
		Me.opbGrupoA.Text = "Grupo A"
		Me.opbGrupoA.UseVisualStyleBackColor = False
		'
		'opbGrupoB
		'
		Me.opbGrupoB.BackColor = System.Drawing.SystemColors.Control
		Me.opbGrupoB.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbGrupoB.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opbGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbGrupoB.Location = New System.Drawing.Point(6, 51)
		Me.opbGrupoB.Name = "opbGrupoB"
		Me.opbGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbGrupoB.Size = New System.Drawing.Size(184, 22)
		Me.opbGrupoB.TabIndex = 2
		Me.opbGrupoB.TabStop = True
		Me.opbGrupoB.Text = "Grupo B"
		Me.opbGrupoB.UseVisualStyleBackColor = False
		'
		'fmeReferencia
		'
		Me.fmeReferencia.BackColor = System.Drawing.SystemColors.Control
		Me.fmeReferencia.Controls.Add(Me.dtpMesAno)
		Me.fmeReferencia.Controls.Add(Me.lblMesAno)
		Me.fmeReferencia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeReferencia.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeReferencia.Location = New System.Drawing.Point(6, 92)
		Me.fmeReferencia.Name = "fmeReferencia"
		Me.fmeReferencia.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeReferencia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeReferencia.Size = New System.Drawing.Size(286, 66)
		Me.fmeReferencia.TabIndex = 3
		Me.fmeReferencia.TabStop = False
		Me.fmeReferencia.Text = "Referência"
		'
		'dtpMesAno
		'
		Me.dtpMesAno.CustomFormat = "MM/yyyy"
		Me.dtpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpMesAno.Location = New System.Drawing.Point(68, 24)
		Me.dtpMesAno.Name = "dtpMesAno"
		Me.dtpMesAno.Size = New System.Drawing.Size(76, 21)
		Me.dtpMesAno.TabIndex = 5
		'
		'lblMesAno
		'
		Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
		Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMesAno.Location = New System.Drawing.Point(7, 28)
		Me.lblMesAno.Name = "lblMesAno"
		Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMesAno.Size = New System.Drawing.Size(68, 13)
		Me.lblMesAno.TabIndex = 4
		Me.lblMesAno.Text = "Mês/Ano:"
		'
		'cmdMensagem
		'
		Me.cmdMensagem.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMensagem.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMensagem.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMensagem.Location = New System.Drawing.Point(787, 626)
		Me.cmdMensagem.Name = "cmdMensagem"
		Me.cmdMensagem.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMensagem.Size = New System.Drawing.Size(80, 25)
		Me.cmdMensagem.TabIndex = 45
		Me.cmdMensagem.Text = "&Mensagem"
		Me.cmdMensagem.UseVisualStyleBackColor = False
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(954, 626)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(80, 25)
		Me.cmdFechar.TabIndex = 47
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(870, 626)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(80, 25)
		Me.cmdOK.TabIndex = 46
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'ProgressBar
		'
		Me.ProgressBar.Location = New System.Drawing.Point(5, 669)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(986, 17)
		Me.ProgressBar.TabIndex = 49
		'
		'fmeTipo
		'
		Me.fmeTipo.BackColor = System.Drawing.SystemColors.Control
		Me.fmeTipo.Controls.Add(Me.opbFatura)
		Me.fmeTipo.Controls.Add(Me.fmeFatura)
		Me.fmeTipo.Controls.Add(Me.opbZLC)
		Me.fmeTipo.Controls.Add(Me.fmeZLC)
		Me.fmeTipo.Controls.Add(Me.opbSelecao)
		Me.fmeTipo.Controls.Add(Me.fmeSelecao)
		Me.fmeTipo.Controls.Add(Me.fmeFiltroClasses)
		Me.fmeTipo.Cursor = System.Windows.Forms.Cursors.Default
		Me.fmeTipo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeTipo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeTipo.Location = New System.Drawing.Point(7, 170)
		Me.fmeTipo.Name = "fmeTipo"
		Me.fmeTipo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeTipo.Size = New System.Drawing.Size(1028, 398)
		Me.fmeTipo.TabIndex = 13
		'
		'opbFatura
		'
		Me.opbFatura.BackColor = System.Drawing.SystemColors.Control
		Me.opbFatura.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbFatura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opbFatura.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbFatura.Location = New System.Drawing.Point(442, 274)
		Me.opbFatura.Name = "opbFatura"
		Me.opbFatura.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbFatura.Size = New System.Drawing.Size(167, 17)
		Me.opbFatura.TabIndex = 16
		Me.opbFatura.TabStop = True
		Me.opbFatura.Text = "Imprimir por fatura"
		Me.opbFatura.UseVisualStyleBackColor = False
		'
		'fmeFatura
		'
		Me.fmeFatura.BackColor = System.Drawing.SystemColors.Control
		Me.fmeFatura.Controls.Add(Me.opbAvulsa)
		Me.fmeFatura.Controls.Add(Me.txtNumNf)
		Me.fmeFatura.Controls.Add(Me.opbFaixa)
		Me.fmeFatura.Controls.Add(Me.txtNumNfIni)
		Me.fmeFatura.Controls.Add(Me.txtNumNfFim)
		Me.fmeFatura.Controls.Add(Me.lblNumero)
		Me.fmeFatura.Controls.Add(Me.lblIni)
		Me.fmeFatura.Controls.Add(Me.lblFim)
		Me.fmeFatura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeFatura.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeFatura.Location = New System.Drawing.Point(435, 278)
		Me.fmeFatura.Name = "fmeFatura"
		Me.fmeFatura.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeFatura.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeFatura.Size = New System.Drawing.Size(303, 104)
		Me.fmeFatura.TabIndex = 34
		Me.fmeFatura.TabStop = False
		'
		'opbAvulsa
		'
		Me.opbAvulsa.BackColor = System.Drawing.SystemColors.Control
		Me.opbAvulsa.Checked = True
		Me.opbAvulsa.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbAvulsa.Enabled = False
		Me.opbAvulsa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opbAvulsa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbAvulsa.Location = New System.Drawing.Point(6, 33)
		Me.opbAvulsa.Name = "opbAvulsa"
		Me.opbAvulsa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbAvulsa.Size = New System.Drawing.Size(105, 21)
		Me.opbAvulsa.TabIndex = 35
		Me.opbAvulsa.TabStop = True
		Me.opbAvulsa.Text = "Fatura Avulsa"
		Me.opbAvulsa.UseVisualStyleBackColor = False
		'
		'txtNumNf
		'
		Me.txtNumNf.AcceptsReturn = True
		Me.txtNumNf.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumNf.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumNf.Enabled = False
		Me.txtNumNf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNumNf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumNf.Location = New System.Drawing.Point(138, 34)
		Me.txtNumNf.MaxLength = 9
		Me.txtNumNf.Name = "txtNumNf"
		Me.txtNumNf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumNf.Size = New System.Drawing.Size(88, 21)
		Me.txtNumNf.TabIndex = 38
		'
		'opbFaixa
		'
		Me.opbFaixa.BackColor = System.Drawing.SystemColors.Control
		Me.opbFaixa.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbFaixa.Enabled = False
		Me.opbFaixa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opbFaixa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbFaixa.Location = New System.Drawing.Point(7, 74)
		Me.opbFaixa.Name = "opbFaixa"
		Me.opbFaixa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbFaixa.Size = New System.Drawing.Size(125, 21)
		Me.opbFaixa.TabIndex = 36
		Me.opbFaixa.TabStop = True
		Me.opbFaixa.Text = "Faixa de Faturas"
		Me.opbFaixa.UseVisualStyleBackColor = False
		'
		'txtNumNfIni
		'
		Me.txtNumNfIni.AcceptsReturn = True
		Me.txtNumNfIni.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumNfIni.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumNfIni.Enabled = False
		Me.txtNumNfIni.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNumNfIni.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumNfIni.Location = New System.Drawing.Point(138, 74)
		Me.txtNumNfIni.MaxLength = 9
		Me.txtNumNfIni.Name = "txtNumNfIni"
		Me.txtNumNfIni.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumNfIni.Size = New System.Drawing.Size(67, 21)
		Me.txtNumNfIni.TabIndex = 40
		'
		'txtNumNfFim
		'
		Me.txtNumNfFim.AcceptsReturn = True
		Me.txtNumNfFim.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumNfFim.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumNfFim.Enabled = False
		Me.txtNumNfFim.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNumNfFim.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumNfFim.Location = New System.Drawing.Point(215, 74)
		Me.txtNumNfFim.MaxLength = 9
		Me.txtNumNfFim.Name = "txtNumNfFim"
		Me.txtNumNfFim.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumNfFim.Size = New System.Drawing.Size(71, 21)
		Me.txtNumNfFim.TabIndex = 42
		'
		'lblNumero
		'
		Me.lblNumero.BackColor = System.Drawing.SystemColors.Control
		Me.lblNumero.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNumero.Enabled = False
		Me.lblNumero.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNumero.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNumero.Location = New System.Drawing.Point(137, 18)
		Me.lblNumero.Name = "lblNumero"
		Me.lblNumero.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNumero.Size = New System.Drawing.Size(57, 13)
		Me.lblNumero.TabIndex = 37
		Me.lblNumero.Text = "Número:"
		'
		'lblIni
		'
		Me.lblIni.AutoSize = True
		Me.lblIni.BackColor = System.Drawing.SystemColors.Control
		Me.lblIni.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblIni.Enabled = False
		Me.lblIni.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblIni.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIni.Location = New System.Drawing.Point(135, 59)
		Me.lblIni.Name = "lblIni"
		Me.lblIni.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblIni.Size = New System.Drawing.Size(38, 13)
		Me.lblIni.TabIndex = 39
		Me.lblIni.Text = "Inicial:"
		'
		'lblFim
		'
		Me.lblFim.AutoSize = True
		Me.lblFim.BackColor = System.Drawing.SystemColors.Control
		Me.lblFim.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFim.Enabled = False
		Me.lblFim.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFim.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFim.Location = New System.Drawing.Point(212, 59)
		Me.lblFim.Name = "lblFim"
		Me.lblFim.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFim.Size = New System.Drawing.Size(33, 13)
		Me.lblFim.TabIndex = 41
		Me.lblFim.Text = "Final:"
		'
		'opbZLC
		'
		Me.opbZLC.BackColor = System.Drawing.SystemColors.Control
		Me.opbZLC.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbZLC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opbZLC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbZLC.Location = New System.Drawing.Point(442, 10)
		Me.opbZLC.Name = "opbZLC"
		Me.opbZLC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbZLC.Size = New System.Drawing.Size(235, 20)
		Me.opbZLC.TabIndex = 15
		Me.opbZLC.TabStop = True
		Me.opbZLC.Text = "Imprimir por Zona, livro e conta"
		Me.opbZLC.UseVisualStyleBackColor = False
		'
		'fmeZLC
		'
		Me.fmeZLC.BackColor = System.Drawing.SystemColors.Control
		Me.fmeZLC.Controls.Add(Me.chkVerificaCriaTempItemFatura)
		Me.fmeZLC.Controls.Add(Me.chkOpcional)
		Me.fmeZLC.Controls.Add(Me.cmdLocalizaReimpressao)
		Me.fmeZLC.Controls.Add(Me.txtZona)
		Me.fmeZLC.Controls.Add(Me.txtLivro)
		Me.fmeZLC.Controls.Add(Me.txtConta)
		Me.fmeZLC.Controls.Add(Me.dtpAnoMesIni)
		Me.fmeZLC.Controls.Add(Me.dtpAnoMesFim)
		Me.fmeZLC.Controls.Add(Me._lblAux_1)
		Me.fmeZLC.Controls.Add(Me._lblAux_0)
		Me.fmeZLC.Controls.Add(Me.lblZlc)
		Me.fmeZLC.Controls.Add(Me.lblNomeUC)
		Me.fmeZLC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeZLC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeZLC.Location = New System.Drawing.Point(435, 13)
		Me.fmeZLC.Name = "fmeZLC"
		Me.fmeZLC.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeZLC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeZLC.Size = New System.Drawing.Size(304, 255)
		Me.fmeZLC.TabIndex = 22
		Me.fmeZLC.TabStop = False
		'
		'chkVerificaCriaTempItemFatura
		'
		Me.chkVerificaCriaTempItemFatura.BackColor = System.Drawing.SystemColors.Control
		Me.chkVerificaCriaTempItemFatura.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkVerificaCriaTempItemFatura.Enabled = False
		Me.chkVerificaCriaTempItemFatura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkVerificaCriaTempItemFatura.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkVerificaCriaTempItemFatura.Location = New System.Drawing.Point(8, 227)
		Me.chkVerificaCriaTempItemFatura.Name = "chkVerificaCriaTempItemFatura"
		Me.chkVerificaCriaTempItemFatura.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkVerificaCriaTempItemFatura.Size = New System.Drawing.Size(266, 17)
		Me.chkVerificaCriaTempItemFatura.TabIndex = 54
		Me.chkVerificaCriaTempItemFatura.Text = "Forçar a recriação de itens de faturas antigas"
		Me.chkVerificaCriaTempItemFatura.UseVisualStyleBackColor = False
		'
		'chkOpcional
		'
		Me.chkOpcional.BackColor = System.Drawing.SystemColors.Control
		Me.chkOpcional.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkOpcional.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkOpcional.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOpcional.Location = New System.Drawing.Point(8, 160)
		Me.chkOpcional.Name = "chkOpcional"
		Me.chkOpcional.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkOpcional.Size = New System.Drawing.Size(281, 17)
		Me.chkOpcional.TabIndex = 29
		Me.chkOpcional.Text = "Opicional - Período pretendido"
		Me.chkOpcional.UseVisualStyleBackColor = False
		'
		'cmdLocalizaReimpressao
		'
		Me.cmdLocalizaReimpressao.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizaReimpressao.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizaReimpressao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizaReimpressao.Location = New System.Drawing.Point(193, 20)
		Me.cmdLocalizaReimpressao.Name = "cmdLocalizaReimpressao"
		Me.cmdLocalizaReimpressao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizaReimpressao.Size = New System.Drawing.Size(25, 20)
		Me.cmdLocalizaReimpressao.TabIndex = 27
		Me.cmdLocalizaReimpressao.Text = "..."
		Me.cmdLocalizaReimpressao.UseVisualStyleBackColor = False
		'
		'txtZona
		'
		Me.txtZona.AcceptsReturn = True
		Me.txtZona.BackColor = System.Drawing.SystemColors.Window
		Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZona.Location = New System.Drawing.Point(62, 20)
		Me.txtZona.MaxLength = 3
		Me.txtZona.Name = "txtZona"
		Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZona.Size = New System.Drawing.Size(38, 21)
		Me.txtZona.TabIndex = 24
		Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtLivro
		'
		Me.txtLivro.AcceptsReturn = True
		Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
		Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLivro.Location = New System.Drawing.Point(103, 20)
		Me.txtLivro.MaxLength = 2
		Me.txtLivro.Name = "txtLivro"
		Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLivro.Size = New System.Drawing.Size(29, 21)
		Me.txtLivro.TabIndex = 25
		Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtConta
		'
		Me.txtConta.AcceptsReturn = True
		Me.txtConta.BackColor = System.Drawing.SystemColors.Window
		Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConta.Location = New System.Drawing.Point(134, 20)
		Me.txtConta.MaxLength = 6
		Me.txtConta.Name = "txtConta"
		Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConta.Size = New System.Drawing.Size(57, 21)
		Me.txtConta.TabIndex = 26
		Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'dtpAnoMesIni
		'
		Me.dtpAnoMesIni.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtpAnoMesIni.Format = System.Windows.Forms.DateTimePickerFormat.Short
		Me.dtpAnoMesIni.Location = New System.Drawing.Point(62, 198)
		Me.dtpAnoMesIni.Name = "dtpAnoMesIni"
		Me.dtpAnoMesIni.Size = New System.Drawing.Size(81, 21)
		Me.dtpAnoMesIni.TabIndex = 31
		'
		'dtpAnoMesFim
		'
		Me.dtpAnoMesFim.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtpAnoMesFim.Format = System.Windows.Forms.DateTimePickerFormat.Short
		Me.dtpAnoMesFim.Location = New System.Drawing.Point(193, 198)
		Me.dtpAnoMesFim.Name = "dtpAnoMesFim"
		Me.dtpAnoMesFim.Size = New System.Drawing.Size(78, 21)
		Me.dtpAnoMesFim.TabIndex = 33
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(151, 200)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(23, 13)
		Me._lblAux_1.TabIndex = 32
		Me._lblAux_1.Text = "até"
		'
		'_lblAux_0
		'
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(4, 200)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(47, 13)
		Me._lblAux_0.TabIndex = 30
		Me._lblAux_0.Text = "Período:"
		'
		'lblZlc
		'
		Me.lblZlc.BackColor = System.Drawing.SystemColors.Control
		Me.lblZlc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblZlc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblZlc.Location = New System.Drawing.Point(15, 22)
		Me.lblZlc.Name = "lblZlc"
		Me.lblZlc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblZlc.Size = New System.Drawing.Size(41, 18)
		Me.lblZlc.TabIndex = 23
		Me.lblZlc.Text = "Z.L.C:"
		'
		'lblNomeUC
		'
		Me.lblNomeUC.BackColor = System.Drawing.Color.Transparent
		Me.lblNomeUC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblNomeUC.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNomeUC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNomeUC.Location = New System.Drawing.Point(8, 44)
		Me.lblNomeUC.Name = "lblNomeUC"
		Me.lblNomeUC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNomeUC.Size = New System.Drawing.Size(288, 100)
		Me.lblNomeUC.TabIndex = 28
		'
		'opbSelecao
		'
		Me.opbSelecao.BackColor = System.Drawing.SystemColors.Control
		Me.opbSelecao.Checked = True
		Me.opbSelecao.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbSelecao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opbSelecao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbSelecao.Location = New System.Drawing.Point(7, 8)
		Me.opbSelecao.Name = "opbSelecao"
		Me.opbSelecao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbSelecao.Size = New System.Drawing.Size(260, 20)
		Me.opbSelecao.TabIndex = 14
		Me.opbSelecao.TabStop = True
		Me.opbSelecao.Text = "Seleção por Rotas"
		Me.opbSelecao.UseVisualStyleBackColor = False
		'
		'fmeSelecao
		'
		Me.fmeSelecao.BackColor = System.Drawing.SystemColors.Control
		Me.fmeSelecao.Controls.Add(Me.cmdSelecionar)
		Me.fmeSelecao.Controls.Add(Me.lvsVenc)
		Me.fmeSelecao.Controls.Add(Me.lvsRota)
		Me.fmeSelecao.Controls.Add(Me.lvsTarifas)
		Me.fmeSelecao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeSelecao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeSelecao.Location = New System.Drawing.Point(2, 13)
		Me.fmeSelecao.Name = "fmeSelecao"
		Me.fmeSelecao.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeSelecao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeSelecao.Size = New System.Drawing.Size(430, 369)
		Me.fmeSelecao.TabIndex = 17
		Me.fmeSelecao.TabStop = False
		'
		'cmdSelecionar
		'
		Me.cmdSelecionar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSelecionar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSelecionar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSelecionar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSelecionar.Location = New System.Drawing.Point(5, 20)
		Me.cmdSelecionar.Name = "cmdSelecionar"
		Me.cmdSelecionar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSelecionar.Size = New System.Drawing.Size(419, 25)
		Me.cmdSelecionar.TabIndex = 18
		Me.cmdSelecionar.Text = "&Busca as rotas "
		Me.cmdSelecionar.UseVisualStyleBackColor = False
		'
		'lvsVenc
		'
		Me.lvsVenc.BackColor = System.Drawing.SystemColors.Window
		Me.lvsVenc.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lvsVenc.CheckBoxes = True
		Me.lvsVenc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvsVenc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvsVenc.FullRowSelect = True
		Me.lvsVenc.GridLines = True
		Me.lvsVenc.HideSelection = False
		Me.lvsVenc.LabelWrap = False
		Me.lvsVenc.Location = New System.Drawing.Point(145, 45)
		Me.lvsVenc.Name = "lvsVenc"
		Me.lvsVenc.Size = New System.Drawing.Size(138, 315)
		Me.lvsVenc.TabIndex = 20
		Me.lvsVenc.TabStop = False
		Me.lvsVenc.UseCompatibleStateImageBehavior = False
		Me.lvsVenc.View = System.Windows.Forms.View.Details
		Me.lvsVenc.Visible = False
		'
		'lvsRota
		'
		Me.lvsRota.BackColor = System.Drawing.SystemColors.Window
		Me.lvsRota.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lvsRota.CheckBoxes = True
		Me.lvsRota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvsRota.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvsRota.FullRowSelect = True
		Me.lvsRota.GridLines = True
		Me.lvsRota.HideSelection = False
		Me.lvsRota.LabelWrap = False
		Me.lvsRota.Location = New System.Drawing.Point(4, 45)
		Me.lvsRota.Name = "lvsRota"
		Me.lvsRota.Size = New System.Drawing.Size(138, 315)
		Me.lvsRota.TabIndex = 19
		Me.lvsRota.TabStop = False
		Me.lvsRota.UseCompatibleStateImageBehavior = False
		Me.lvsRota.View = System.Windows.Forms.View.Details
		'
		'lvsTarifas
		'
		Me.lvsTarifas.BackColor = System.Drawing.SystemColors.Window
		Me.lvsTarifas.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lvsTarifas.CheckBoxes = True
		Me.lvsTarifas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvsTarifas.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvsTarifas.FullRowSelect = True
		Me.lvsTarifas.GridLines = True
		Me.lvsTarifas.HideSelection = False
		Me.lvsTarifas.LabelWrap = False
		Me.lvsTarifas.Location = New System.Drawing.Point(286, 45)
		Me.lvsTarifas.Name = "lvsTarifas"
		Me.lvsTarifas.Size = New System.Drawing.Size(138, 315)
		Me.lvsTarifas.TabIndex = 21
		Me.lvsTarifas.TabStop = False
		Me.lvsTarifas.UseCompatibleStateImageBehavior = False
		Me.lvsTarifas.View = System.Windows.Forms.View.Details
		Me.lvsTarifas.Visible = False
		'
		'fmeFiltroClasses
		'
		Me.fmeFiltroClasses.BackColor = System.Drawing.SystemColors.Control
		Me.fmeFiltroClasses.Controls.Add(Me.lsvClasses)
		Me.fmeFiltroClasses.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeFiltroClasses.Location = New System.Drawing.Point(741, 13)
		Me.fmeFiltroClasses.Name = "fmeFiltroClasses"
		Me.fmeFiltroClasses.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeFiltroClasses.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeFiltroClasses.Size = New System.Drawing.Size(281, 369)
		Me.fmeFiltroClasses.TabIndex = 43
		Me.fmeFiltroClasses.TabStop = False
		Me.fmeFiltroClasses.Text = "Filtro Classes"
		'
		'lsvClasses
		'
		Me.lsvClasses.BackColor = System.Drawing.SystemColors.Window
		Me.lsvClasses.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lsvClasses.CheckBoxes = True
		Me.lsvClasses.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lsvClasses.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lsvClasses.FullRowSelect = True
		Me.lsvClasses.GridLines = True
		Me.lsvClasses.HideSelection = False
		Me.lsvClasses.LabelWrap = False
		Me.lsvClasses.Location = New System.Drawing.Point(4, 14)
		Me.lsvClasses.Name = "lsvClasses"
		Me.lsvClasses.Size = New System.Drawing.Size(274, 346)
		Me.lsvClasses.TabIndex = 44
		Me.lsvClasses.TabStop = False
		Me.lsvClasses.UseCompatibleStateImageBehavior = False
		Me.lsvClasses.View = System.Windows.Forms.View.Details
		'
		'lblPerc
		'
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(990, 669)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 50
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(5, 653)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(1028, 17)
		Me.lblInfo.TabIndex = 48
		'
		'fmeFiltros
		'
		Me.fmeFiltros.BackColor = System.Drawing.SystemColors.Control
		Me.fmeFiltros.Controls.Add(Me.chkFaturaIndividualPDF)
		Me.fmeFiltros.Controls.Add(Me.chkFaturaReaviso)
		Me.fmeFiltros.Controls.Add(Me.chkFaturaEmail)
		Me.fmeFiltros.Controls.Add(Me.cmbFilterEndereco)
		Me.fmeFiltros.Controls.Add(Me.Label1)
		Me.fmeFiltros.Controls.Add(Me.chkImprimirFaturaBoleto)
		Me.fmeFiltros.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeFiltros.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeFiltros.Location = New System.Drawing.Point(476, 6)
		Me.fmeFiltros.Name = "fmeFiltros"
		Me.fmeFiltros.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeFiltros.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeFiltros.Size = New System.Drawing.Size(262, 152)
		Me.fmeFiltros.TabIndex = 55
		Me.fmeFiltros.TabStop = False
		Me.fmeFiltros.Text = "Filtros Impressão"
		'
		'chkFaturaIndividualPDF
		'
		Me.chkFaturaIndividualPDF.BackColor = System.Drawing.SystemColors.Control
		Me.chkFaturaIndividualPDF.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFaturaIndividualPDF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFaturaIndividualPDF.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFaturaIndividualPDF.Location = New System.Drawing.Point(120, 64)
		Me.chkFaturaIndividualPDF.Name = "chkFaturaIndividualPDF"
		Me.chkFaturaIndividualPDF.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFaturaIndividualPDF.Size = New System.Drawing.Size(130, 18)
		Me.chkFaturaIndividualPDF.TabIndex = 59
		Me.chkFaturaIndividualPDF.Text = "Fatura Individual PDF"
		Me.chkFaturaIndividualPDF.UseVisualStyleBackColor = False
		'
		'chkFaturaReaviso
		'
		Me.chkFaturaReaviso.BackColor = System.Drawing.SystemColors.Control
		Me.chkFaturaReaviso.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFaturaReaviso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFaturaReaviso.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFaturaReaviso.Location = New System.Drawing.Point(120, 27)
		Me.chkFaturaReaviso.Name = "chkFaturaReaviso"
		Me.chkFaturaReaviso.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFaturaReaviso.Size = New System.Drawing.Size(120, 18)
		Me.chkFaturaReaviso.TabIndex = 58
		Me.chkFaturaReaviso.Text = "Fatura Refaturada"
		Me.chkFaturaReaviso.UseVisualStyleBackColor = False
		'
		'cmbFilterEndereco
		'
		Me.cmbFilterEndereco.FormattingEnabled = True
		Me.cmbFilterEndereco.Location = New System.Drawing.Point(65, 105)
		Me.cmbFilterEndereco.Name = "cmbFilterEndereco"
		Me.cmbFilterEndereco.Size = New System.Drawing.Size(133, 21)
		Me.cmbFilterEndereco.TabIndex = 57
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(6, 108)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(68, 13)
		Me.Label1.TabIndex = 56
		Me.Label1.Text = "Endereço:"
		'
		'chkImprimirFaturaBoleto
		'
		Me.chkImprimirFaturaBoleto.BackColor = System.Drawing.SystemColors.Control
		Me.chkImprimirFaturaBoleto.Checked = True
		Me.chkImprimirFaturaBoleto.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkImprimirFaturaBoleto.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkImprimirFaturaBoleto.Enabled = False
		Me.chkImprimirFaturaBoleto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkImprimirFaturaBoleto.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkImprimirFaturaBoleto.Location = New System.Drawing.Point(9, 23)
		Me.chkImprimirFaturaBoleto.Name = "chkImprimirFaturaBoleto"
		Me.chkImprimirFaturaBoleto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkImprimirFaturaBoleto.Size = New System.Drawing.Size(120, 26)
		Me.chkImprimirFaturaBoleto.TabIndex = 55
		Me.chkImprimirFaturaBoleto.TabStop = False
		Me.chkImprimirFaturaBoleto.Text = "Fatura com Boleto"
		Me.chkImprimirFaturaBoleto.UseVisualStyleBackColor = False
		'
		'GroupBox1
		'
		Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
		Me.GroupBox1.Controls.Add(Me.chkEnviarFaturaEmail)
		Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox1.Location = New System.Drawing.Point(5, 574)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
		Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBox1.Size = New System.Drawing.Size(313, 58)
		Me.GroupBox1.TabIndex = 56
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Enviar Fatura por Email"
		Me.GroupBox1.Visible = False
		'
		'chkEnviarFaturaEmail
		'
		Me.chkEnviarFaturaEmail.BackColor = System.Drawing.SystemColors.Control
		Me.chkEnviarFaturaEmail.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkEnviarFaturaEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkEnviarFaturaEmail.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkEnviarFaturaEmail.Location = New System.Drawing.Point(7, 27)
		Me.chkEnviarFaturaEmail.Name = "chkEnviarFaturaEmail"
		Me.chkEnviarFaturaEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkEnviarFaturaEmail.Size = New System.Drawing.Size(185, 18)
		Me.chkEnviarFaturaEmail.TabIndex = 58
		Me.chkEnviarFaturaEmail.Text = "Enviar Fatura por Email"
		Me.chkEnviarFaturaEmail.UseVisualStyleBackColor = False
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.chkSomenteMicroGeracao)
		Me.GroupBox2.Controls.Add(Me.chkSomenteMGDistribuida)
		Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox2.Location = New System.Drawing.Point(744, 6)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(291, 89)
		Me.GroupBox2.TabIndex = 57
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Filtros Micro Geração"
		'
		'chkajuste
		'
		Me.chkajuste.AutoSize = True
		Me.chkajuste.Location = New System.Drawing.Point(582, 623)
		Me.chkajuste.Name = "chkajuste"
		Me.chkajuste.Size = New System.Drawing.Size(180, 17)
		Me.chkajuste.TabIndex = 58
		Me.chkajuste.Text = "Ajustar Faturas Sem Cod Barras"
		Me.chkajuste.UseVisualStyleBackColor = True
		Me.chkajuste.Visible = False
		'
		'grpFaturaMobile
		'
		Me.grpFaturaMobile.BackColor = System.Drawing.SystemColors.Control
		Me.grpFaturaMobile.Controls.Add(Me.chkFaturaMobile)
		Me.grpFaturaMobile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grpFaturaMobile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grpFaturaMobile.Location = New System.Drawing.Point(744, 101)
		Me.grpFaturaMobile.Name = "grpFaturaMobile"
		Me.grpFaturaMobile.Padding = New System.Windows.Forms.Padding(0)
		Me.grpFaturaMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grpFaturaMobile.Size = New System.Drawing.Size(291, 57)
		Me.grpFaturaMobile.TabIndex = 59
		Me.grpFaturaMobile.TabStop = False
		Me.grpFaturaMobile.Text = "Filtro Mobile"
		'
		'chkFaturaMobile
		'
		Me.chkFaturaMobile.AutoSize = True
		Me.chkFaturaMobile.Font = New System.Drawing.Font("Tahoma", 8.25!)
		Me.chkFaturaMobile.Location = New System.Drawing.Point(8, 20)
		Me.chkFaturaMobile.Name = "chkFaturaMobile"
		Me.chkFaturaMobile.Size = New System.Drawing.Size(137, 17)
		Me.chkFaturaMobile.TabIndex = 0
		Me.chkFaturaMobile.Text = "Imprimir Faturas Mobile"
		Me.chkFaturaMobile.UseVisualStyleBackColor = True
		'
		'frmImpFaturas
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdFechar
		Me.ClientSize = New System.Drawing.Size(1046, 687)
		Me.Controls.Add(Me.grpFaturaMobile)
		Me.Controls.Add(Me.chkajuste)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.fmeFiltros)
		Me.Controls.Add(Me.fmeTipo)
		Me.Controls.Add(Me.chkMsgTarAjuste)
		Me.Controls.Add(Me.fmeAux)
		Me.Controls.Add(Me.fmeGrupo)
		Me.Controls.Add(Me.fmeReferencia)
		Me.Controls.Add(Me.cmdMensagem)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.lblPerc)
		Me.Controls.Add(Me.lblInfo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(88, 128)
		Me.MaximumSize = New System.Drawing.Size(1062, 734)
		Me.MinimumSize = New System.Drawing.Size(1062, 718)
		Me.Name = "frmImpFaturas"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Impressão de Faturas"
		Me.fmeAux.ResumeLayout(False)
		Me.fmeGrupo.ResumeLayout(False)
		Me.fmeReferencia.ResumeLayout(False)
		Me.fmeTipo.ResumeLayout(False)
		Me.fmeFatura.ResumeLayout(False)
		Me.fmeFatura.PerformLayout()
		Me.fmeZLC.ResumeLayout(False)
		Me.fmeZLC.PerformLayout()
		Me.fmeSelecao.ResumeLayout(False)
		Me.fmeFiltroClasses.ResumeLayout(False)
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fmeFiltros.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.grpFaturaMobile.ResumeLayout(False)
		Me.grpFaturaMobile.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region

End Class
