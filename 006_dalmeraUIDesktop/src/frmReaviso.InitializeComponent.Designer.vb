Partial Class frmReaviso
	Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer "
    <System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReaviso))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkModelo2 = New System.Windows.Forms.CheckBox
		Me.txtValor = New System.Windows.Forms.TextBox
		Me.chkGambiarra = New System.Windows.Forms.CheckBox
		Me.chkEntrega = New System.Windows.Forms.CheckBox
		Me.mfgNaoEntrou = New AxMSFlexGridLib.AxMSFlexGrid
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdImprimir = New System.Windows.Forms.Button
		Me.cmdProcessar = New System.Windows.Forms.Button
		Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid
		Me._fmeAux_3 = New System.Windows.Forms.GroupBox
		Me.chkdebitos = New System.Windows.Forms.CheckBox
		Me.chkarrecadacao = New System.Windows.Forms.CheckBox
		Me.chktodosbancos = New System.Windows.Forms.CheckBox
		Me.lsvBancos = New System.Windows.Forms.ListView
		Me._fmeAux_2 = New System.Windows.Forms.GroupBox
		Me.chktodasrotas = New System.Windows.Forms.CheckBox
		Me.opbRota = New System.Windows.Forms.RadioButton
		Me.lsvRotas = New System.Windows.Forms.ListView
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox
		Me.chkIncluirCortados = New System.Windows.Forms.CheckBox
		Me.chkIncluirIlumPub = New System.Windows.Forms.CheckBox
		Me.chkIncluirConsProp = New System.Windows.Forms.CheckBox
		Me.chkIncluirDesligados = New System.Windows.Forms.CheckBox
		Me.chkIncluirJudice = New System.Windows.Forms.CheckBox
		Me.chkIncluirReserva = New System.Windows.Forms.CheckBox
		Me.chkIncluirPagtoGoverno = New System.Windows.Forms.CheckBox
		Me.chkIncluirPublico = New System.Windows.Forms.CheckBox
		Me.chkIncluirGrupoA = New System.Windows.Forms.CheckBox
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox
		Me.dtpVecto = New System.Windows.Forms.DateTimePicker
		Me.dtpReaviso = New System.Windows.Forms.DateTimePicker
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me.cmdFiltrar = New System.Windows.Forms.Button
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me._lblAux_4 = New System.Windows.Forms.Label
		Me._lblAux_3 = New System.Windows.Forms.Label
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me.lblPerc = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.cmdBuscaUc = New System.Windows.Forms.Button
		Me.txtZona = New System.Windows.Forms.TextBox
		Me.txtLivro = New System.Windows.Forms.TextBox
		Me.txtConta = New System.Windows.Forms.TextBox
		Me.opbIndividual = New System.Windows.Forms.RadioButton
		CType(Me.mfgNaoEntrou, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fmeAux_3.SuspendLayout()
		Me._fmeAux_2.SuspendLayout()
		Me._fmeAux_1.SuspendLayout()
		Me._fmeAux_0.SuspendLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'chkModelo2
		'
		Me.chkModelo2.BackColor = System.Drawing.SystemColors.Control
		Me.chkModelo2.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkModelo2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkModelo2.Location = New System.Drawing.Point(171, 533)
		Me.chkModelo2.Name = "chkModelo2"
		Me.chkModelo2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkModelo2.Size = New System.Drawing.Size(103, 16)
		Me.chkModelo2.TabIndex = 40
		Me.chkModelo2.Text = "Modelo 1 Página"
		Me.chkModelo2.UseVisualStyleBackColor = False
		'
		'txtValor
		'
		Me.txtValor.AcceptsReturn = True
		Me.txtValor.BackColor = System.Drawing.SystemColors.Window
		Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtValor.Location = New System.Drawing.Point(292, 228)
		Me.txtValor.MaxLength = 0
		Me.txtValor.Name = "txtValor"
		Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtValor.Size = New System.Drawing.Size(78, 21)
		Me.txtValor.TabIndex = 27
		Me.txtValor.TabStop = False
		'
		'chkGambiarra
		'
		Me.chkGambiarra.BackColor = System.Drawing.SystemColors.Control
		Me.chkGambiarra.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkGambiarra.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkGambiarra.Location = New System.Drawing.Point(10, 533)
		Me.chkGambiarra.Name = "chkGambiarra"
		Me.chkGambiarra.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkGambiarra.Size = New System.Drawing.Size(160, 16)
		Me.chkGambiarra.TabIndex = 39
		Me.chkGambiarra.Text = "Nome Consumidor Provisorio"
		Me.chkGambiarra.UseVisualStyleBackColor = False
		'
		'chkEntrega
		'
		Me.chkEntrega.BackColor = System.Drawing.SystemColors.Control
		Me.chkEntrega.Checked = True
		Me.chkEntrega.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkEntrega.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkEntrega.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkEntrega.Location = New System.Drawing.Point(221, 211)
		Me.chkEntrega.Name = "chkEntrega"
		Me.chkEntrega.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkEntrega.Size = New System.Drawing.Size(311, 17)
		Me.chkEntrega.TabIndex = 25
		Me.chkEntrega.Text = "Processar pelo endereço de entrega, caso possua um."
		Me.chkEntrega.UseVisualStyleBackColor = False
		'
		'mfgNaoEntrou
		'
		Me.mfgNaoEntrou.Location = New System.Drawing.Point(8, 419)
		Me.mfgNaoEntrou.Name = "mfgNaoEntrou"
		Me.mfgNaoEntrou.OcxState = CType(resources.GetObject("mfgNaoEntrou.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgNaoEntrou.Size = New System.Drawing.Size(602, 74)
		Me.mfgNaoEntrou.TabIndex = 32
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(509, 528)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(101, 25)
		Me.cmdFechar.TabIndex = 38
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdImprimir
		'
		Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImprimir.Location = New System.Drawing.Point(406, 528)
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImprimir.Size = New System.Drawing.Size(101, 25)
		Me.cmdImprimir.TabIndex = 37
		Me.cmdImprimir.Text = "&Imprimir"
		Me.cmdImprimir.UseVisualStyleBackColor = False
		'
		'cmdProcessar
		'
		Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProcessar.Location = New System.Drawing.Point(303, 528)
		Me.cmdProcessar.Name = "cmdProcessar"
		Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProcessar.Size = New System.Drawing.Size(101, 25)
		Me.cmdProcessar.TabIndex = 36
		Me.cmdProcessar.Text = "&Processar"
		Me.cmdProcessar.UseVisualStyleBackColor = False
		'
		'mfgDados
		'
		Me.mfgDados.Location = New System.Drawing.Point(8, 261)
		Me.mfgDados.Name = "mfgDados"
		Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgDados.Size = New System.Drawing.Size(602, 142)
		Me.mfgDados.TabIndex = 30
		'
		'_fmeAux_3
		'
		Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_3.Controls.Add(Me.chkdebitos)
		Me._fmeAux_3.Controls.Add(Me.chkarrecadacao)
		Me._fmeAux_3.Controls.Add(Me.chktodosbancos)
		Me._fmeAux_3.Controls.Add(Me.lsvBancos)
		Me._fmeAux_3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
		Me._fmeAux_3.Location = New System.Drawing.Point(216, 75)
		Me._fmeAux_3.Name = "_fmeAux_3"
		Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_3.Size = New System.Drawing.Size(395, 135)
		Me._fmeAux_3.TabIndex = 23
		Me._fmeAux_3.TabStop = False
		Me._fmeAux_3.Text = "Bancos"
		'
		'chkdebitos
		'
		Me.chkdebitos.AutoSize = True
		Me.chkdebitos.Location = New System.Drawing.Point(258, 113)
		Me.chkdebitos.Name = "chkdebitos"
		Me.chkdebitos.Size = New System.Drawing.Size(132, 17)
		Me.chkdebitos.TabIndex = 27
		Me.chkdebitos.Text = "Débito Automático"
		Me.chkdebitos.UseVisualStyleBackColor = True
		'
		'chkarrecadacao
		'
		Me.chkarrecadacao.AutoSize = True
		Me.chkarrecadacao.Location = New System.Drawing.Point(148, 113)
		Me.chkarrecadacao.Name = "chkarrecadacao"
		Me.chkarrecadacao.Size = New System.Drawing.Size(98, 17)
		Me.chkarrecadacao.TabIndex = 26
		Me.chkarrecadacao.Text = "Arrecadação"
		Me.chkarrecadacao.UseVisualStyleBackColor = True
		'
		'chktodosbancos
		'
		Me.chktodosbancos.AutoSize = True
		Me.chktodosbancos.Location = New System.Drawing.Point(9, 113)
		Me.chktodosbancos.Name = "chktodosbancos"
		Me.chktodosbancos.Size = New System.Drawing.Size(119, 17)
		Me.chktodosbancos.TabIndex = 25
		Me.chktodosbancos.Text = "Todas os Bancos"
		Me.chktodosbancos.UseVisualStyleBackColor = True
		'
		'lsvBancos
		'
		Me.lsvBancos.BackColor = System.Drawing.SystemColors.Window
		Me.lsvBancos.CheckBoxes = True
		Me.lsvBancos.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lsvBancos.FullRowSelect = True
		Me.lsvBancos.GridLines = True
		Me.lsvBancos.HideSelection = False
		Me.lsvBancos.LabelWrap = False
		Me.lsvBancos.Location = New System.Drawing.Point(4, 13)
		Me.lsvBancos.Name = "lsvBancos"
		Me.lsvBancos.Size = New System.Drawing.Size(386, 98)
		Me.lsvBancos.TabIndex = 24
		Me.lsvBancos.UseCompatibleStateImageBehavior = False
		Me.lsvBancos.View = System.Windows.Forms.View.Details
		'
		'_fmeAux_2
		'
		Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_2.Controls.Add(Me.chktodasrotas)
		Me._fmeAux_2.Controls.Add(Me.opbRota)
		Me._fmeAux_2.Controls.Add(Me.lsvRotas)
		Me._fmeAux_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
		Me._fmeAux_2.Location = New System.Drawing.Point(8, 69)
		Me._fmeAux_2.Name = "_fmeAux_2"
		Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_2.Size = New System.Drawing.Size(206, 131)
		Me._fmeAux_2.TabIndex = 15
		Me._fmeAux_2.TabStop = False
		Me._fmeAux_2.Text = "Modo de Seleção "
		'
		'chktodasrotas
		'
		Me.chktodasrotas.AutoSize = True
		Me.chktodasrotas.Location = New System.Drawing.Point(16, 111)
		Me.chktodasrotas.Name = "chktodasrotas"
		Me.chktodasrotas.Size = New System.Drawing.Size(112, 17)
		Me.chktodasrotas.TabIndex = 23
		Me.chktodasrotas.Text = "Todas as Rotas"
		Me.chktodasrotas.UseVisualStyleBackColor = True
		'
		'opbRota
		'
		Me.opbRota.BackColor = System.Drawing.SystemColors.Control
		Me.opbRota.Checked = True
		Me.opbRota.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbRota.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbRota.Location = New System.Drawing.Point(5, 17)
		Me.opbRota.Name = "opbRota"
		Me.opbRota.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbRota.Size = New System.Drawing.Size(80, 16)
		Me.opbRota.TabIndex = 16
		Me.opbRota.TabStop = True
		Me.opbRota.Text = "por Rota"
		Me.opbRota.UseVisualStyleBackColor = False
		'
		'lsvRotas
		'
		Me.lsvRotas.BackColor = System.Drawing.SystemColors.Window
		Me.lsvRotas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lsvRotas.CheckBoxes = True
		Me.lsvRotas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lsvRotas.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lsvRotas.FullRowSelect = True
		Me.lsvRotas.GridLines = True
		Me.lsvRotas.HideSelection = False
		Me.lsvRotas.LabelWrap = False
		Me.lsvRotas.Location = New System.Drawing.Point(13, 31)
		Me.lsvRotas.Name = "lsvRotas"
		Me.lsvRotas.Size = New System.Drawing.Size(186, 74)
		Me.lsvRotas.TabIndex = 17
		Me.lsvRotas.UseCompatibleStateImageBehavior = False
		Me.lsvRotas.View = System.Windows.Forms.View.Details
		'
		'_fmeAux_1
		'
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.chkIncluirCortados)
		Me._fmeAux_1.Controls.Add(Me.chkIncluirIlumPub)
		Me._fmeAux_1.Controls.Add(Me.chkIncluirConsProp)
		Me._fmeAux_1.Controls.Add(Me.chkIncluirDesligados)
		Me._fmeAux_1.Controls.Add(Me.chkIncluirJudice)
		Me._fmeAux_1.Controls.Add(Me.chkIncluirReserva)
		Me._fmeAux_1.Controls.Add(Me.chkIncluirPagtoGoverno)
		Me._fmeAux_1.Controls.Add(Me.chkIncluirPublico)
		Me._fmeAux_1.Controls.Add(Me.chkIncluirGrupoA)
		Me._fmeAux_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(216, 1)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(395, 73)
		Me._fmeAux_1.TabIndex = 5
		Me._fmeAux_1.TabStop = False
		Me._fmeAux_1.Text = "Incluir Consumidores"
		'
		'chkIncluirCortados
		'
		Me.chkIncluirCortados.BackColor = System.Drawing.SystemColors.Control
		Me.chkIncluirCortados.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkIncluirCortados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkIncluirCortados.Location = New System.Drawing.Point(9, 33)
		Me.chkIncluirCortados.Name = "chkIncluirCortados"
		Me.chkIncluirCortados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkIncluirCortados.Size = New System.Drawing.Size(71, 17)
		Me.chkIncluirCortados.TabIndex = 7
		Me.chkIncluirCortados.Text = "Cortados"
		Me.chkIncluirCortados.UseVisualStyleBackColor = False
		'
		'chkIncluirIlumPub
		'
		Me.chkIncluirIlumPub.BackColor = System.Drawing.SystemColors.Control
		Me.chkIncluirIlumPub.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkIncluirIlumPub.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkIncluirIlumPub.Location = New System.Drawing.Point(108, 51)
		Me.chkIncluirIlumPub.Name = "chkIncluirIlumPub"
		Me.chkIncluirIlumPub.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkIncluirIlumPub.Size = New System.Drawing.Size(115, 18)
		Me.chkIncluirIlumPub.TabIndex = 11
		Me.chkIncluirIlumPub.Text = "Iluminação Pública"
		Me.chkIncluirIlumPub.UseVisualStyleBackColor = False
		'
		'chkIncluirConsProp
		'
		Me.chkIncluirConsProp.BackColor = System.Drawing.SystemColors.Control
		Me.chkIncluirConsProp.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkIncluirConsProp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkIncluirConsProp.Location = New System.Drawing.Point(108, 33)
		Me.chkIncluirConsProp.Name = "chkIncluirConsProp"
		Me.chkIncluirConsProp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkIncluirConsProp.Size = New System.Drawing.Size(141, 17)
		Me.chkIncluirConsProp.TabIndex = 10
		Me.chkIncluirConsProp.Text = "do Consumo Próprio"
		Me.chkIncluirConsProp.UseVisualStyleBackColor = False
		'
		'chkIncluirDesligados
		'
		Me.chkIncluirDesligados.BackColor = System.Drawing.SystemColors.Control
		Me.chkIncluirDesligados.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkIncluirDesligados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkIncluirDesligados.Location = New System.Drawing.Point(9, 14)
		Me.chkIncluirDesligados.Name = "chkIncluirDesligados"
		Me.chkIncluirDesligados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkIncluirDesligados.Size = New System.Drawing.Size(71, 16)
		Me.chkIncluirDesligados.TabIndex = 6
		Me.chkIncluirDesligados.Text = "Desligados"
		Me.chkIncluirDesligados.UseVisualStyleBackColor = False
		'
		'chkIncluirJudice
		'
		Me.chkIncluirJudice.BackColor = System.Drawing.SystemColors.Control
		Me.chkIncluirJudice.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkIncluirJudice.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkIncluirJudice.Location = New System.Drawing.Point(252, 14)
		Me.chkIncluirJudice.Name = "chkIncluirJudice"
		Me.chkIncluirJudice.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkIncluirJudice.Size = New System.Drawing.Size(89, 17)
		Me.chkIncluirJudice.TabIndex = 12
		Me.chkIncluirJudice.Text = "em Júdice"
		Me.chkIncluirJudice.UseVisualStyleBackColor = False
		'
		'chkIncluirReserva
		'
		Me.chkIncluirReserva.BackColor = System.Drawing.SystemColors.Control
		Me.chkIncluirReserva.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkIncluirReserva.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkIncluirReserva.Location = New System.Drawing.Point(252, 33)
		Me.chkIncluirReserva.Name = "chkIncluirReserva"
		Me.chkIncluirReserva.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkIncluirReserva.Size = New System.Drawing.Size(97, 17)
		Me.chkIncluirReserva.TabIndex = 13
		Me.chkIncluirReserva.Text = "em Reserva"
		Me.chkIncluirReserva.UseVisualStyleBackColor = False
		'
		'chkIncluirPagtoGoverno
		'
		Me.chkIncluirPagtoGoverno.BackColor = System.Drawing.SystemColors.Control
		Me.chkIncluirPagtoGoverno.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkIncluirPagtoGoverno.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkIncluirPagtoGoverno.Location = New System.Drawing.Point(252, 51)
		Me.chkIncluirPagtoGoverno.Name = "chkIncluirPagtoGoverno"
		Me.chkIncluirPagtoGoverno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkIncluirPagtoGoverno.Size = New System.Drawing.Size(138, 17)
		Me.chkIncluirPagtoGoverno.TabIndex = 14
		Me.chkIncluirPagtoGoverno.Text = "pagos pelo Governo"
		Me.chkIncluirPagtoGoverno.UseVisualStyleBackColor = False
		'
		'chkIncluirPublico
		'
		Me.chkIncluirPublico.BackColor = System.Drawing.SystemColors.Control
		Me.chkIncluirPublico.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkIncluirPublico.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkIncluirPublico.Location = New System.Drawing.Point(108, 14)
		Me.chkIncluirPublico.Name = "chkIncluirPublico"
		Me.chkIncluirPublico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkIncluirPublico.Size = New System.Drawing.Size(138, 17)
		Me.chkIncluirPublico.TabIndex = 9
		Me.chkIncluirPublico.Text = "do Poder Público (M,E,F)"
		Me.chkIncluirPublico.UseVisualStyleBackColor = False
		'
		'chkIncluirGrupoA
		'
		Me.chkIncluirGrupoA.BackColor = System.Drawing.SystemColors.Control
		Me.chkIncluirGrupoA.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkIncluirGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkIncluirGrupoA.Location = New System.Drawing.Point(9, 51)
		Me.chkIncluirGrupoA.Name = "chkIncluirGrupoA"
		Me.chkIncluirGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkIncluirGrupoA.Size = New System.Drawing.Size(92, 17)
		Me.chkIncluirGrupoA.TabIndex = 8
		Me.chkIncluirGrupoA.Text = "do Grupo A"
		Me.chkIncluirGrupoA.UseVisualStyleBackColor = False
		'
		'_fmeAux_0
		'
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.dtpVecto)
		Me._fmeAux_0.Controls.Add(Me.dtpReaviso)
		Me._fmeAux_0.Controls.Add(Me._lblAux_0)
		Me._fmeAux_0.Controls.Add(Me._lblAux_1)
		Me._fmeAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(8, 1)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(206, 66)
		Me._fmeAux_0.TabIndex = 0
		Me._fmeAux_0.TabStop = False
		Me._fmeAux_0.Text = "Data"
		'
		'dtpVecto
		'
		Me.dtpVecto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtpVecto.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpVecto.Location = New System.Drawing.Point(94, 14)
		Me.dtpVecto.Name = "dtpVecto"
		Me.dtpVecto.Size = New System.Drawing.Size(81, 21)
		Me.dtpVecto.TabIndex = 6
		'
		'dtpReaviso
		'
		Me.dtpReaviso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtpReaviso.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpReaviso.Location = New System.Drawing.Point(94, 41)
		Me.dtpReaviso.Name = "dtpReaviso"
		Me.dtpReaviso.Size = New System.Drawing.Size(81, 21)
		Me.dtpReaviso.TabIndex = 5
		'
		'_lblAux_0
		'
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(8, 18)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(82, 13)
		Me._lblAux_0.TabIndex = 1
		Me._lblAux_0.Text = "Vencidos até:"
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(8, 41)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(55, 13)
		Me._lblAux_1.TabIndex = 3
		Me._lblAux_1.Text = "Reaviso:"
		'
		'cmdFiltrar
		'
		Me.cmdFiltrar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFiltrar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFiltrar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdFiltrar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFiltrar.Location = New System.Drawing.Point(374, 226)
		Me.cmdFiltrar.Name = "cmdFiltrar"
		Me.cmdFiltrar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFiltrar.Size = New System.Drawing.Size(237, 28)
		Me.cmdFiltrar.TabIndex = 28
		Me.cmdFiltrar.Text = "&Buscar os dados selecionados"
		Me.cmdFiltrar.UseVisualStyleBackColor = False
		'
		'ProgressBar
		'
		Me.ProgressBar.Location = New System.Drawing.Point(8, 508)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(560, 17)
		Me.ProgressBar.TabIndex = 34
		'
		'_lblAux_4
		'
		Me._lblAux_4.AutoSize = True
		Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
		Me._lblAux_4.Location = New System.Drawing.Point(215, 232)
		Me._lblAux_4.Name = "_lblAux_4"
		Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_4.Size = New System.Drawing.Size(81, 13)
		Me._lblAux_4.TabIndex = 26
		Me._lblAux_4.Text = "Valor Acima de:"
		'
		'_lblAux_3
		'
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(8, 404)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(93, 13)
		Me._lblAux_3.TabIndex = 31
		Me._lblAux_3.Text = "Não processados:"
		'
		'_lblAux_2
		'
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(8, 246)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(96, 13)
		Me._lblAux_2.TabIndex = 29
		Me._lblAux_2.Text = "Lista para reaviso:"
		'
		'lblPerc
		'
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(568, 508)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 35
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(9, 492)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(602, 17)
		Me.lblInfo.TabIndex = 33
		'
		'cmdBuscaUc
		'
		Me.cmdBuscaUc.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBuscaUc.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBuscaUc.Enabled = False
		Me.cmdBuscaUc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBuscaUc.Location = New System.Drawing.Point(185, 221)
		Me.cmdBuscaUc.Name = "cmdBuscaUc"
		Me.cmdBuscaUc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBuscaUc.Size = New System.Drawing.Size(24, 21)
		Me.cmdBuscaUc.TabIndex = 45
		Me.cmdBuscaUc.TabStop = False
		Me.cmdBuscaUc.Text = "..."
		Me.cmdBuscaUc.UseVisualStyleBackColor = False
		'
		'txtZona
		'
		Me.txtZona.AcceptsReturn = True
		Me.txtZona.BackColor = System.Drawing.SystemColors.Window
		Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZona.Enabled = False
		Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZona.Location = New System.Drawing.Point(71, 222)
		Me.txtZona.MaxLength = 3
		Me.txtZona.Name = "txtZona"
		Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZona.Size = New System.Drawing.Size(33, 21)
		Me.txtZona.TabIndex = 42
		'
		'txtLivro
		'
		Me.txtLivro.AcceptsReturn = True
		Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
		Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLivro.Enabled = False
		Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLivro.Location = New System.Drawing.Point(106, 222)
		Me.txtLivro.MaxLength = 2
		Me.txtLivro.Name = "txtLivro"
		Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLivro.Size = New System.Drawing.Size(25, 21)
		Me.txtLivro.TabIndex = 43
		'
		'txtConta
		'
		Me.txtConta.AcceptsReturn = True
		Me.txtConta.BackColor = System.Drawing.SystemColors.Window
		Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConta.Enabled = False
		Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConta.Location = New System.Drawing.Point(133, 222)
		Me.txtConta.MaxLength = 6
		Me.txtConta.Name = "txtConta"
		Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConta.Size = New System.Drawing.Size(51, 21)
		Me.txtConta.TabIndex = 44
		'
		'opbIndividual
		'
		Me.opbIndividual.BackColor = System.Drawing.SystemColors.Control
		Me.opbIndividual.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbIndividual.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbIndividual.Location = New System.Drawing.Point(14, 205)
		Me.opbIndividual.Name = "opbIndividual"
		Me.opbIndividual.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbIndividual.Size = New System.Drawing.Size(110, 17)
		Me.opbIndividual.TabIndex = 41
		Me.opbIndividual.TabStop = True
		Me.opbIndividual.Text = "Identificador"
		Me.opbIndividual.UseVisualStyleBackColor = False
		'
		'frmReaviso
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdFechar
		Me.ClientSize = New System.Drawing.Size(619, 559)
		Me.ControlBox = False
		Me.Controls.Add(Me.cmdFiltrar)
		Me.Controls.Add(Me.cmdBuscaUc)
		Me.Controls.Add(Me.txtZona)
		Me.Controls.Add(Me.txtLivro)
		Me.Controls.Add(Me.txtConta)
		Me.Controls.Add(Me.opbIndividual)
		Me.Controls.Add(Me.chkModelo2)
		Me.Controls.Add(Me.txtValor)
		Me.Controls.Add(Me.chkGambiarra)
		Me.Controls.Add(Me.mfgNaoEntrou)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdImprimir)
		Me.Controls.Add(Me.cmdProcessar)
		Me.Controls.Add(Me.mfgDados)
		Me.Controls.Add(Me._fmeAux_3)
		Me.Controls.Add(Me._fmeAux_2)
		Me.Controls.Add(Me._fmeAux_1)
		Me.Controls.Add(Me._fmeAux_0)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me._lblAux_4)
		Me.Controls.Add(Me._lblAux_3)
		Me.Controls.Add(Me._lblAux_2)
		Me.Controls.Add(Me.lblPerc)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.chkEntrega)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(101, 131)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmReaviso"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Reaviso de Vencimento"
		CType(Me.mfgNaoEntrou, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fmeAux_3.ResumeLayout(False)
		Me._fmeAux_3.PerformLayout()
		Me._fmeAux_2.ResumeLayout(False)
		Me._fmeAux_2.PerformLayout()
		Me._fmeAux_1.ResumeLayout(False)
		Me._fmeAux_0.ResumeLayout(False)
		Me._fmeAux_0.PerformLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
