<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocalizaUnidade
#Region "Código gerado pelo Windows Form Designer "
	Inherits System.Windows.Forms.Form

	'Form substitui o descarte para limpar a lista de componentes.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Exigido pelo Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmbBancoAux As System.Windows.Forms.ComboBox
	Public WithEvents cmdVoltar As System.Windows.Forms.Button
	Public WithEvents cmdLocalizar As System.Windows.Forms.Button
	Public WithEvents cmdCancelar As System.Windows.Forms.Button
	Public WithEvents _opbPesquisa_0 As System.Windows.Forms.RadioButton
	Public WithEvents _opbPesquisa_2 As System.Windows.Forms.RadioButton
	Public WithEvents _opbPesquisa_1 As System.Windows.Forms.RadioButton
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents cmbOpcoes As System.Windows.Forms.ComboBox
	Public WithEvents DTPAux As System.Windows.Forms.DateTimePicker
	Public WithEvents cmbBanco As System.Windows.Forms.ComboBox
	Public WithEvents txtBusca As System.Windows.Forms.TextBox
	Public WithEvents lblModoPesquisa As System.Windows.Forms.Label
	Public WithEvents lblOpcoesPesquisa As System.Windows.Forms.Label
	Public WithEvents fmePesquisar As System.Windows.Forms.GroupBox
	Public WithEvents fmeDados As System.Windows.Forms.GroupBox
	Public WithEvents _opbOrdena_20 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_19 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_18 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_17 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_16 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_15 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_14 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_13 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_12 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_11 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_10 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_0 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_1 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_2 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_3 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_4 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_5 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_6 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_7 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_8 As System.Windows.Forms.RadioButton
	Public WithEvents _opbOrdena_9 As System.Windows.Forms.RadioButton
	Public WithEvents chkOrdem As System.Windows.Forms.CheckBox
	Public WithEvents fmeSelecao As System.Windows.Forms.GroupBox
	Public WithEvents opbOrdena As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents opbPesquisa As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'NOTE: O procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.  
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbBancoAux = New System.Windows.Forms.ComboBox
        Me.cmdVoltar = New System.Windows.Forms.Button
        Me.cmdLocalizar = New System.Windows.Forms.Button
        Me.cmdCancelar = New System.Windows.Forms.Button
        Me.fmePesquisar = New System.Windows.Forms.GroupBox
        Me._opbPesquisa_0 = New System.Windows.Forms.RadioButton
        Me._opbPesquisa_2 = New System.Windows.Forms.RadioButton
        Me._opbPesquisa_1 = New System.Windows.Forms.RadioButton
        Me.txtZona = New System.Windows.Forms.TextBox
        Me.txtLivro = New System.Windows.Forms.TextBox
        Me.txtConta = New System.Windows.Forms.TextBox
        Me.cmbOpcoes = New System.Windows.Forms.ComboBox
        Me.DTPAux = New System.Windows.Forms.DateTimePicker
        Me.cmbBanco = New System.Windows.Forms.ComboBox
        Me.txtBusca = New System.Windows.Forms.TextBox
        Me.lblModoPesquisa = New System.Windows.Forms.Label
        Me.lblOpcoesPesquisa = New System.Windows.Forms.Label
        Me.fmeDados = New System.Windows.Forms.GroupBox
        Me.lvwLocalizaUnidades = New System.Windows.Forms.ListView
        Me.fmeSelecao = New System.Windows.Forms.GroupBox
        Me._opbOrdena_20 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_19 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_18 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_17 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_16 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_15 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_14 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_13 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_12 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_11 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_10 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_0 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_1 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_2 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_3 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_4 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_5 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_6 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_7 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_8 = New System.Windows.Forms.RadioButton
        Me._opbOrdena_9 = New System.Windows.Forms.RadioButton
        Me.chkOrdem = New System.Windows.Forms.CheckBox
        Me.opbOrdena = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.opbPesquisa = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.fmePesquisar.SuspendLayout()
        Me.fmeDados.SuspendLayout()
        Me.fmeSelecao.SuspendLayout()
        CType(Me.opbOrdena, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.opbPesquisa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbBancoAux
        '
        Me.cmbBancoAux.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBancoAux.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbBancoAux.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBancoAux.Enabled = False
        Me.cmbBancoAux.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBancoAux.Location = New System.Drawing.Point(852, 5)
        Me.cmbBancoAux.Name = "cmbBancoAux"
        Me.cmbBancoAux.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbBancoAux.Size = New System.Drawing.Size(61, 21)
        Me.cmbBancoAux.TabIndex = 41
        Me.cmbBancoAux.TabStop = False
        Me.cmbBancoAux.Visible = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdVoltar.Enabled = False
        Me.cmdVoltar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVoltar.Location = New System.Drawing.Point(696, 35)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdVoltar.Size = New System.Drawing.Size(73, 25)
        Me.cmdVoltar.TabIndex = 14
        Me.cmdVoltar.Text = "&Voltar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'cmdLocalizar
        '
        Me.cmdLocalizar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizar.Location = New System.Drawing.Point(623, 35)
        Me.cmdLocalizar.Name = "cmdLocalizar"
        Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizar.Size = New System.Drawing.Size(73, 25)
        Me.cmdLocalizar.TabIndex = 13
        Me.cmdLocalizar.Text = "&Localizar"
        Me.cmdLocalizar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizar.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancelar.Location = New System.Drawing.Point(769, 35)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelar.Size = New System.Drawing.Size(73, 25)
        Me.cmdCancelar.TabIndex = 15
        Me.cmdCancelar.Text = "&Cancelar"
        Me.cmdCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'fmePesquisar
        '
        Me.fmePesquisar.BackColor = System.Drawing.SystemColors.Control
        Me.fmePesquisar.Controls.Add(Me._opbPesquisa_0)
        Me.fmePesquisar.Controls.Add(Me._opbPesquisa_2)
        Me.fmePesquisar.Controls.Add(Me._opbPesquisa_1)
        Me.fmePesquisar.Controls.Add(Me.txtZona)
        Me.fmePesquisar.Controls.Add(Me.txtLivro)
        Me.fmePesquisar.Controls.Add(Me.txtConta)
        Me.fmePesquisar.Controls.Add(Me.cmbOpcoes)
        Me.fmePesquisar.Controls.Add(Me.DTPAux)
        Me.fmePesquisar.Controls.Add(Me.cmbBanco)
        Me.fmePesquisar.Controls.Add(Me.txtBusca)
        Me.fmePesquisar.Controls.Add(Me.lblModoPesquisa)
        Me.fmePesquisar.Controls.Add(Me.lblOpcoesPesquisa)
        Me.fmePesquisar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmePesquisar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmePesquisar.Location = New System.Drawing.Point(5, 0)
        Me.fmePesquisar.Name = "fmePesquisar"
        Me.fmePesquisar.Padding = New System.Windows.Forms.Padding(0)
        Me.fmePesquisar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmePesquisar.Size = New System.Drawing.Size(840, 65)
        Me.fmePesquisar.TabIndex = 0
        Me.fmePesquisar.TabStop = False
        Me.fmePesquisar.Text = "Pesquisar"
        '
        '_opbPesquisa_0
        '
        Me._opbPesquisa_0.BackColor = System.Drawing.SystemColors.Control
        Me._opbPesquisa_0.Checked = True
        Me._opbPesquisa_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbPesquisa_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbPesquisa.SetIndex(Me._opbPesquisa_0, CType(0, Short))
        Me._opbPesquisa_0.Location = New System.Drawing.Point(469, 10)
        Me._opbPesquisa_0.Name = "_opbPesquisa_0"
        Me._opbPesquisa_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbPesquisa_0.Size = New System.Drawing.Size(56, 19)
        Me._opbPesquisa_0.TabIndex = 10
        Me._opbPesquisa_0.TabStop = True
        Me._opbPesquisa_0.Text = "Todos"
        Me._opbPesquisa_0.UseVisualStyleBackColor = False
        '
        '_opbPesquisa_2
        '
        Me._opbPesquisa_2.BackColor = System.Drawing.SystemColors.Control
        Me._opbPesquisa_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbPesquisa_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbPesquisa.SetIndex(Me._opbPesquisa_2, CType(2, Short))
        Me._opbPesquisa_2.Location = New System.Drawing.Point(613, 10)
        Me._opbPesquisa_2.Name = "_opbPesquisa_2"
        Me._opbPesquisa_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbPesquisa_2.Size = New System.Drawing.Size(80, 19)
        Me._opbPesquisa_2.TabIndex = 12
        Me._opbPesquisa_2.Text = "Desligados"
        Me._opbPesquisa_2.UseVisualStyleBackColor = False
        '
        '_opbPesquisa_1
        '
        Me._opbPesquisa_1.BackColor = System.Drawing.SystemColors.Control
        Me._opbPesquisa_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbPesquisa_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbPesquisa.SetIndex(Me._opbPesquisa_1, CType(1, Short))
        Me._opbPesquisa_1.Location = New System.Drawing.Point(541, 10)
        Me._opbPesquisa_1.Name = "_opbPesquisa_1"
        Me._opbPesquisa_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbPesquisa_1.Size = New System.Drawing.Size(66, 19)
        Me._opbPesquisa_1.TabIndex = 11
        Me._opbPesquisa_1.Text = "Ligados"
        Me._opbPesquisa_1.UseVisualStyleBackColor = False
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.Enabled = False
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(243, 37)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(41, 21)
        Me.txtZona.TabIndex = 4
        Me.txtZona.Visible = False
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.Enabled = False
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(289, 37)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(33, 21)
        Me.txtLivro.TabIndex = 5
        Me.txtLivro.Visible = False
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.Enabled = False
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(336, 37)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(57, 21)
        Me.txtConta.TabIndex = 6
        Me.txtConta.Visible = False
        '
        'cmbOpcoes
        '
        Me.cmbOpcoes.BackColor = System.Drawing.SystemColors.Window
        Me.cmbOpcoes.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbOpcoes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpcoes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbOpcoes.Location = New System.Drawing.Point(6, 37)
        Me.cmbOpcoes.Name = "cmbOpcoes"
        Me.cmbOpcoes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbOpcoes.Size = New System.Drawing.Size(234, 21)
        Me.cmbOpcoes.TabIndex = 2
        '
        'DTPAux
        '
        Me.DTPAux.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPAux.Location = New System.Drawing.Point(243, 37)
        Me.DTPAux.Name = "DTPAux"
        Me.DTPAux.Size = New System.Drawing.Size(87, 21)
        Me.DTPAux.TabIndex = 7
        '
        'cmbBanco
        '
        Me.cmbBanco.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBanco.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanco.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBanco.Location = New System.Drawing.Point(243, 37)
        Me.cmbBanco.Name = "cmbBanco"
        Me.cmbBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbBanco.Size = New System.Drawing.Size(324, 21)
        Me.cmbBanco.TabIndex = 8
        '
        'txtBusca
        '
        Me.txtBusca.AcceptsReturn = True
        Me.txtBusca.BackColor = System.Drawing.SystemColors.Window
        Me.txtBusca.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBusca.Enabled = False
        Me.txtBusca.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBusca.Location = New System.Drawing.Point(243, 37)
        Me.txtBusca.MaxLength = 100
        Me.txtBusca.Name = "txtBusca"
        Me.txtBusca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBusca.Size = New System.Drawing.Size(374, 21)
        Me.txtBusca.TabIndex = 9
        Me.txtBusca.Visible = False
        '
        'lblModoPesquisa
        '
        Me.lblModoPesquisa.AutoSize = True
        Me.lblModoPesquisa.BackColor = System.Drawing.SystemColors.Control
        Me.lblModoPesquisa.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblModoPesquisa.ForeColor = System.Drawing.Color.Black
        Me.lblModoPesquisa.Location = New System.Drawing.Point(243, 21)
        Me.lblModoPesquisa.Name = "lblModoPesquisa"
        Me.lblModoPesquisa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblModoPesquisa.Size = New System.Drawing.Size(83, 13)
        Me.lblModoPesquisa.TabIndex = 3
        Me.lblModoPesquisa.Text = "Identificador:"
        Me.lblModoPesquisa.Visible = False
        '
        'lblOpcoesPesquisa
        '
        Me.lblOpcoesPesquisa.AutoSize = True
        Me.lblOpcoesPesquisa.BackColor = System.Drawing.SystemColors.Control
        Me.lblOpcoesPesquisa.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOpcoesPesquisa.ForeColor = System.Drawing.Color.Black
        Me.lblOpcoesPesquisa.Location = New System.Drawing.Point(6, 21)
        Me.lblOpcoesPesquisa.Name = "lblOpcoesPesquisa"
        Me.lblOpcoesPesquisa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOpcoesPesquisa.Size = New System.Drawing.Size(121, 13)
        Me.lblOpcoesPesquisa.TabIndex = 1
        Me.lblOpcoesPesquisa.Text = "Opções de pesquisa:"
        '
        'fmeDados
        '
        Me.fmeDados.BackColor = System.Drawing.SystemColors.Control
        Me.fmeDados.Controls.Add(Me.lvwLocalizaUnidades)
        Me.fmeDados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeDados.Location = New System.Drawing.Point(5, 67)
        Me.fmeDados.Name = "fmeDados"
        Me.fmeDados.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeDados.Size = New System.Drawing.Size(840, 297)
        Me.fmeDados.TabIndex = 16
        Me.fmeDados.TabStop = False
        Me.fmeDados.Text = "Resultado da Pesquisa"
        '
        'lvwLocalizaUnidades
        '
        Me.lvwLocalizaUnidades.BackColor = System.Drawing.SystemColors.Window
        Me.lvwLocalizaUnidades.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwLocalizaUnidades.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwLocalizaUnidades.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwLocalizaUnidades.FullRowSelect = True
        Me.lvwLocalizaUnidades.GridLines = True
        Me.lvwLocalizaUnidades.HideSelection = False
        Me.lvwLocalizaUnidades.Location = New System.Drawing.Point(6, 17)
        Me.lvwLocalizaUnidades.Name = "lvwLocalizaUnidades"
        Me.lvwLocalizaUnidades.Size = New System.Drawing.Size(828, 267)
        Me.lvwLocalizaUnidades.TabIndex = 7
        Me.lvwLocalizaUnidades.UseCompatibleStateImageBehavior = False
        Me.lvwLocalizaUnidades.View = System.Windows.Forms.View.Details
        '
        'fmeSelecao
        '
        Me.fmeSelecao.BackColor = System.Drawing.SystemColors.Control
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_20)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_19)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_18)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_17)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_16)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_15)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_14)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_13)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_12)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_11)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_10)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_0)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_1)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_2)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_3)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_4)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_5)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_6)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_7)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_8)
        Me.fmeSelecao.Controls.Add(Me._opbOrdena_9)
        Me.fmeSelecao.Controls.Add(Me.chkOrdem)
        Me.fmeSelecao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeSelecao.Location = New System.Drawing.Point(5, 367)
        Me.fmeSelecao.Name = "fmeSelecao"
        Me.fmeSelecao.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeSelecao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeSelecao.Size = New System.Drawing.Size(840, 95)
        Me.fmeSelecao.TabIndex = 18
        Me.fmeSelecao.TabStop = False
        '
        '_opbOrdena_20
        '
        Me._opbOrdena_20.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_20, CType(20, Short))
        Me._opbOrdena_20.Location = New System.Drawing.Point(709, 64)
        Me._opbOrdena_20.Name = "_opbOrdena_20"
        Me._opbOrdena_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_20.Size = New System.Drawing.Size(110, 20)
        Me._opbOrdena_20.TabIndex = 40
        Me._opbOrdena_20.Text = "Ordena"
        Me._opbOrdena_20.UseVisualStyleBackColor = False
        '
        '_opbOrdena_19
        '
        Me._opbOrdena_19.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_19, CType(19, Short))
        Me._opbOrdena_19.Location = New System.Drawing.Point(709, 40)
        Me._opbOrdena_19.Name = "_opbOrdena_19"
        Me._opbOrdena_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_19.Size = New System.Drawing.Size(110, 26)
        Me._opbOrdena_19.TabIndex = 39
        Me._opbOrdena_19.Text = "Ordena"
        Me._opbOrdena_19.UseVisualStyleBackColor = False
        '
        '_opbOrdena_18
        '
        Me._opbOrdena_18.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_18, CType(18, Short))
        Me._opbOrdena_18.Location = New System.Drawing.Point(709, 23)
        Me._opbOrdena_18.Name = "_opbOrdena_18"
        Me._opbOrdena_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_18.Size = New System.Drawing.Size(110, 18)
        Me._opbOrdena_18.TabIndex = 38
        Me._opbOrdena_18.Text = "Ordena"
        Me._opbOrdena_18.UseVisualStyleBackColor = False
        '
        '_opbOrdena_17
        '
        Me._opbOrdena_17.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_17, CType(17, Short))
        Me._opbOrdena_17.Location = New System.Drawing.Point(592, 64)
        Me._opbOrdena_17.Name = "_opbOrdena_17"
        Me._opbOrdena_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_17.Size = New System.Drawing.Size(110, 20)
        Me._opbOrdena_17.TabIndex = 37
        Me._opbOrdena_17.Text = "Ordena"
        Me._opbOrdena_17.UseVisualStyleBackColor = False
        '
        '_opbOrdena_16
        '
        Me._opbOrdena_16.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_16, CType(16, Short))
        Me._opbOrdena_16.Location = New System.Drawing.Point(592, 40)
        Me._opbOrdena_16.Name = "_opbOrdena_16"
        Me._opbOrdena_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_16.Size = New System.Drawing.Size(110, 26)
        Me._opbOrdena_16.TabIndex = 36
        Me._opbOrdena_16.Text = "Ordena"
        Me._opbOrdena_16.UseVisualStyleBackColor = False
        '
        '_opbOrdena_15
        '
        Me._opbOrdena_15.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_15, CType(15, Short))
        Me._opbOrdena_15.Location = New System.Drawing.Point(592, 23)
        Me._opbOrdena_15.Name = "_opbOrdena_15"
        Me._opbOrdena_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_15.Size = New System.Drawing.Size(110, 18)
        Me._opbOrdena_15.TabIndex = 35
        Me._opbOrdena_15.Text = "Ordena"
        Me._opbOrdena_15.UseVisualStyleBackColor = False
        '
        '_opbOrdena_14
        '
        Me._opbOrdena_14.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_14, CType(14, Short))
        Me._opbOrdena_14.Location = New System.Drawing.Point(475, 64)
        Me._opbOrdena_14.Name = "_opbOrdena_14"
        Me._opbOrdena_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_14.Size = New System.Drawing.Size(110, 20)
        Me._opbOrdena_14.TabIndex = 34
        Me._opbOrdena_14.Text = "Ordena"
        Me._opbOrdena_14.UseVisualStyleBackColor = False
        '
        '_opbOrdena_13
        '
        Me._opbOrdena_13.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_13, CType(13, Short))
        Me._opbOrdena_13.Location = New System.Drawing.Point(475, 40)
        Me._opbOrdena_13.Name = "_opbOrdena_13"
        Me._opbOrdena_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_13.Size = New System.Drawing.Size(110, 26)
        Me._opbOrdena_13.TabIndex = 33
        Me._opbOrdena_13.Text = "Ordena"
        Me._opbOrdena_13.UseVisualStyleBackColor = False
        '
        '_opbOrdena_12
        '
        Me._opbOrdena_12.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_12, CType(12, Short))
        Me._opbOrdena_12.Location = New System.Drawing.Point(475, 23)
        Me._opbOrdena_12.Name = "_opbOrdena_12"
        Me._opbOrdena_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_12.Size = New System.Drawing.Size(110, 18)
        Me._opbOrdena_12.TabIndex = 32
        Me._opbOrdena_12.Text = "Ordena"
        Me._opbOrdena_12.UseVisualStyleBackColor = False
        '
        '_opbOrdena_11
        '
        Me._opbOrdena_11.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_11, CType(11, Short))
        Me._opbOrdena_11.Location = New System.Drawing.Point(357, 64)
        Me._opbOrdena_11.Name = "_opbOrdena_11"
        Me._opbOrdena_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_11.Size = New System.Drawing.Size(110, 20)
        Me._opbOrdena_11.TabIndex = 31
        Me._opbOrdena_11.Text = "Ordena"
        Me._opbOrdena_11.UseVisualStyleBackColor = False
        '
        '_opbOrdena_10
        '
        Me._opbOrdena_10.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_10, CType(10, Short))
        Me._opbOrdena_10.Location = New System.Drawing.Point(357, 40)
        Me._opbOrdena_10.Name = "_opbOrdena_10"
        Me._opbOrdena_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_10.Size = New System.Drawing.Size(110, 26)
        Me._opbOrdena_10.TabIndex = 30
        Me._opbOrdena_10.Text = "Ordena"
        Me._opbOrdena_10.UseVisualStyleBackColor = False
        '
        '_opbOrdena_0
        '
        Me._opbOrdena_0.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_0, CType(0, Short))
        Me._opbOrdena_0.Location = New System.Drawing.Point(6, 23)
        Me._opbOrdena_0.Name = "_opbOrdena_0"
        Me._opbOrdena_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_0.Size = New System.Drawing.Size(110, 18)
        Me._opbOrdena_0.TabIndex = 20
        Me._opbOrdena_0.Text = "Ordena"
        Me._opbOrdena_0.UseVisualStyleBackColor = False
        '
        '_opbOrdena_1
        '
        Me._opbOrdena_1.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_1, CType(1, Short))
        Me._opbOrdena_1.Location = New System.Drawing.Point(6, 40)
        Me._opbOrdena_1.Name = "_opbOrdena_1"
        Me._opbOrdena_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_1.Size = New System.Drawing.Size(110, 26)
        Me._opbOrdena_1.TabIndex = 21
        Me._opbOrdena_1.Text = "Ordena"
        Me._opbOrdena_1.UseVisualStyleBackColor = False
        '
        '_opbOrdena_2
        '
        Me._opbOrdena_2.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_2, CType(2, Short))
        Me._opbOrdena_2.Location = New System.Drawing.Point(6, 64)
        Me._opbOrdena_2.Name = "_opbOrdena_2"
        Me._opbOrdena_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_2.Size = New System.Drawing.Size(110, 20)
        Me._opbOrdena_2.TabIndex = 22
        Me._opbOrdena_2.Text = "Ordena"
        Me._opbOrdena_2.UseVisualStyleBackColor = False
        '
        '_opbOrdena_3
        '
        Me._opbOrdena_3.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_3, CType(3, Short))
        Me._opbOrdena_3.Location = New System.Drawing.Point(123, 23)
        Me._opbOrdena_3.Name = "_opbOrdena_3"
        Me._opbOrdena_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_3.Size = New System.Drawing.Size(110, 18)
        Me._opbOrdena_3.TabIndex = 23
        Me._opbOrdena_3.Text = "Ordena"
        Me._opbOrdena_3.UseVisualStyleBackColor = False
        '
        '_opbOrdena_4
        '
        Me._opbOrdena_4.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_4, CType(4, Short))
        Me._opbOrdena_4.Location = New System.Drawing.Point(123, 40)
        Me._opbOrdena_4.Name = "_opbOrdena_4"
        Me._opbOrdena_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_4.Size = New System.Drawing.Size(110, 26)
        Me._opbOrdena_4.TabIndex = 24
        Me._opbOrdena_4.Text = "Ordena"
        Me._opbOrdena_4.UseVisualStyleBackColor = False
        '
        '_opbOrdena_5
        '
        Me._opbOrdena_5.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_5, CType(5, Short))
        Me._opbOrdena_5.Location = New System.Drawing.Point(123, 64)
        Me._opbOrdena_5.Name = "_opbOrdena_5"
        Me._opbOrdena_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_5.Size = New System.Drawing.Size(110, 20)
        Me._opbOrdena_5.TabIndex = 25
        Me._opbOrdena_5.Text = "Ordena"
        Me._opbOrdena_5.UseVisualStyleBackColor = False
        '
        '_opbOrdena_6
        '
        Me._opbOrdena_6.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_6, CType(6, Short))
        Me._opbOrdena_6.Location = New System.Drawing.Point(240, 23)
        Me._opbOrdena_6.Name = "_opbOrdena_6"
        Me._opbOrdena_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_6.Size = New System.Drawing.Size(110, 18)
        Me._opbOrdena_6.TabIndex = 26
        Me._opbOrdena_6.Text = "Ordena"
        Me._opbOrdena_6.UseVisualStyleBackColor = False
        '
        '_opbOrdena_7
        '
        Me._opbOrdena_7.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_7, CType(7, Short))
        Me._opbOrdena_7.Location = New System.Drawing.Point(240, 40)
        Me._opbOrdena_7.Name = "_opbOrdena_7"
        Me._opbOrdena_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_7.Size = New System.Drawing.Size(110, 26)
        Me._opbOrdena_7.TabIndex = 27
        Me._opbOrdena_7.Text = "Ordena"
        Me._opbOrdena_7.UseVisualStyleBackColor = False
        '
        '_opbOrdena_8
        '
        Me._opbOrdena_8.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_8, CType(8, Short))
        Me._opbOrdena_8.Location = New System.Drawing.Point(240, 64)
        Me._opbOrdena_8.Name = "_opbOrdena_8"
        Me._opbOrdena_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_8.Size = New System.Drawing.Size(110, 20)
        Me._opbOrdena_8.TabIndex = 28
        Me._opbOrdena_8.Text = "Ordena"
        Me._opbOrdena_8.UseVisualStyleBackColor = False
        '
        '_opbOrdena_9
        '
        Me._opbOrdena_9.BackColor = System.Drawing.SystemColors.Control
        Me._opbOrdena_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._opbOrdena_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdena.SetIndex(Me._opbOrdena_9, CType(9, Short))
        Me._opbOrdena_9.Location = New System.Drawing.Point(357, 23)
        Me._opbOrdena_9.Name = "_opbOrdena_9"
        Me._opbOrdena_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opbOrdena_9.Size = New System.Drawing.Size(110, 18)
        Me._opbOrdena_9.TabIndex = 29
        Me._opbOrdena_9.Text = "Ordena"
        Me._opbOrdena_9.UseVisualStyleBackColor = False
        '
        'chkOrdem
        '
        Me.chkOrdem.BackColor = System.Drawing.SystemColors.Control
        Me.chkOrdem.Checked = True
        Me.chkOrdem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOrdem.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOrdem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOrdem.Location = New System.Drawing.Point(5, 1)
        Me.chkOrdem.Name = "chkOrdem"
        Me.chkOrdem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOrdem.Size = New System.Drawing.Size(139, 16)
        Me.chkOrdem.TabIndex = 19
        Me.chkOrdem.TabStop = False
        Me.chkOrdem.Text = "Crescente/Decrescente"
        Me.chkOrdem.UseVisualStyleBackColor = False
        '
        'frmLocalizaUnidade
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(851, 469)
        Me.Controls.Add(Me.cmbBancoAux)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.cmdLocalizar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.fmePesquisar)
        Me.Controls.Add(Me.fmeDados)
        Me.Controls.Add(Me.fmeSelecao)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(48, 72)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(867, 508)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(867, 508)
        Me.Name = "frmLocalizaUnidade"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Localizar Unidade Consumidora"
        Me.fmePesquisar.ResumeLayout(False)
        Me.fmePesquisar.PerformLayout()
        Me.fmeDados.ResumeLayout(False)
        Me.fmeSelecao.ResumeLayout(False)
        CType(Me.opbOrdena, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opbPesquisa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

	End Sub
    Public WithEvents lvwLocalizaUnidades As System.Windows.Forms.ListView
#End Region 
End Class
