<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroMicroGeracaoConvenioSefaz
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents cmdNovo As System.Windows.Forms.Button
    Public WithEvents cmdExcluir As System.Windows.Forms.Button
    Public WithEvents cmdLocalizar As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdSalvar As System.Windows.Forms.Button
    Public WithEvents chkAtivo As System.Windows.Forms.CheckBox
    Public WithEvents txtNome As System.Windows.Forms.TextBox
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    Public WithEvents txtUnid_Id As System.Windows.Forms.TextBox
    Public WithEvents txtGrupo As System.Windows.Forms.TextBox
    Public WithEvents txtUnidade_Consumidora_Sefaz As System.Windows.Forms.TextBox
    Public WithEvents txtId As System.Windows.Forms.TextBox
    Public WithEvents txtNumero_Concessao As System.Windows.Forms.TextBox
    Public WithEvents txtNumero_Beneficio As System.Windows.Forms.TextBox
	Public WithEvents dtpVigencia_Inicio As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpData_Pedido As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpVigencia_Fim As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_8 As System.Windows.Forms.Label
	Public WithEvents _lblAux_7 As System.Windows.Forms.Label
	Public WithEvents _lblAux_6 As System.Windows.Forms.Label
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _lblAux_5 As System.Windows.Forms.Label
	Public WithEvents fmeCadastro As System.Windows.Forms.GroupBox
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdNovo = New System.Windows.Forms.Button()
        Me.cmdExcluir = New System.Windows.Forms.Button()
        Me.cmdLocalizar = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.fmeCadastro = New System.Windows.Forms.GroupBox()
        Me.chkAtivo = New System.Windows.Forms.CheckBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.txtUnid_Id = New System.Windows.Forms.TextBox()
        Me.txtGrupo = New System.Windows.Forms.TextBox()
        Me.txtUnidade_Consumidora_Sefaz = New System.Windows.Forms.TextBox()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.txtNumero_Concessao = New System.Windows.Forms.TextBox()
        Me.txtNumero_Beneficio = New System.Windows.Forms.TextBox()
        Me.dtpVigencia_Inicio = New System.Windows.Forms.DateTimePicker()
        Me.dtpData_Pedido = New System.Windows.Forms.DateTimePicker()
        Me.dtpVigencia_Fim = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_8 = New System.Windows.Forms.Label()
        Me._lblAux_7 = New System.Windows.Forms.Label()
        Me._lblAux_6 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fmeCadastro.SuspendLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.Enabled = False
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(295, 6)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
        Me.cmdImprimir.TabIndex = 27
        Me.cmdImprimir.TabStop = False
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdNovo
        '
        Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNovo.Location = New System.Drawing.Point(3, 6)
        Me.cmdNovo.Name = "cmdNovo"
        Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNovo.Size = New System.Drawing.Size(73, 25)
        Me.cmdNovo.TabIndex = 23
        Me.cmdNovo.TabStop = False
        Me.cmdNovo.Text = "&Novo"
        Me.cmdNovo.UseVisualStyleBackColor = False
        '
        'cmdExcluir
        '
        Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcluir.Location = New System.Drawing.Point(149, 6)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcluir.Size = New System.Drawing.Size(73, 25)
        Me.cmdExcluir.TabIndex = 25
        Me.cmdExcluir.TabStop = False
        Me.cmdExcluir.Text = "&Excluir"
        Me.cmdExcluir.UseVisualStyleBackColor = False
        '
        'cmdLocalizar
        '
        Me.cmdLocalizar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizar.Location = New System.Drawing.Point(222, 6)
        Me.cmdLocalizar.Name = "cmdLocalizar"
        Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizar.Size = New System.Drawing.Size(73, 25)
        Me.cmdLocalizar.TabIndex = 26
        Me.cmdLocalizar.TabStop = False
        Me.cmdLocalizar.Text = "&Localizar"
        Me.cmdLocalizar.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(368, 6)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 28
        Me.cmdFechar.TabStop = False
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Location = New System.Drawing.Point(76, 6)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
        Me.cmdSalvar.TabIndex = 24
        Me.cmdSalvar.TabStop = False
        Me.cmdSalvar.Text = "&Salvar"
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'fmeCadastro
        '
        Me.fmeCadastro.BackColor = System.Drawing.SystemColors.Control
        Me.fmeCadastro.Controls.Add(Me.chkAtivo)
        Me.fmeCadastro.Controls.Add(Me.txtNome)
        Me.fmeCadastro.Controls.Add(Me.txtZona)
        Me.fmeCadastro.Controls.Add(Me.txtLivro)
        Me.fmeCadastro.Controls.Add(Me.txtConta)
        Me.fmeCadastro.Controls.Add(Me.txtUnid_Id)
        Me.fmeCadastro.Controls.Add(Me.txtGrupo)
        Me.fmeCadastro.Controls.Add(Me.txtUnidade_Consumidora_Sefaz)
        Me.fmeCadastro.Controls.Add(Me.txtId)
        Me.fmeCadastro.Controls.Add(Me.txtNumero_Concessao)
        Me.fmeCadastro.Controls.Add(Me.txtNumero_Beneficio)
        Me.fmeCadastro.Controls.Add(Me.dtpVigencia_Inicio)
        Me.fmeCadastro.Controls.Add(Me.dtpData_Pedido)
        Me.fmeCadastro.Controls.Add(Me.dtpVigencia_Fim)
        Me.fmeCadastro.Controls.Add(Me._lblAux_8)
        Me.fmeCadastro.Controls.Add(Me._lblAux_7)
        Me.fmeCadastro.Controls.Add(Me._lblAux_6)
        Me.fmeCadastro.Controls.Add(Me._lblAux_4)
        Me.fmeCadastro.Controls.Add(Me._lblAux_2)
        Me.fmeCadastro.Controls.Add(Me._lblAux_1)
        Me.fmeCadastro.Controls.Add(Me._lblAux_0)
        Me.fmeCadastro.Controls.Add(Me._lblAux_3)
        Me.fmeCadastro.Controls.Add(Me._lblAux_5)
        Me.fmeCadastro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeCadastro.Location = New System.Drawing.Point(3, 32)
        Me.fmeCadastro.Name = "fmeCadastro"
        Me.fmeCadastro.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeCadastro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeCadastro.Size = New System.Drawing.Size(612, 190)
        Me.fmeCadastro.TabIndex = 29
        Me.fmeCadastro.TabStop = False
        '
        'chkAtivo
        '
        Me.chkAtivo.BackColor = System.Drawing.SystemColors.Control
        Me.chkAtivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAtivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAtivo.Location = New System.Drawing.Point(552, 164)
        Me.chkAtivo.Name = "chkAtivo"
        Me.chkAtivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAtivo.Size = New System.Drawing.Size(53, 19)
        Me.chkAtivo.TabIndex = 22
        Me.chkAtivo.Text = "Ativo"
        Me.chkAtivo.UseVisualStyleBackColor = False
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = True
        Me.txtNome.BackColor = System.Drawing.SystemColors.Control
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Location = New System.Drawing.Point(86, 48)
        Me.txtNome.MaxLength = 0
        Me.txtNome.Name = "txtNome"
        Me.txtNome.ReadOnly = True
        Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNome.Size = New System.Drawing.Size(519, 21)
        Me.txtNome.TabIndex = 9
        Me.txtNome.TabStop = False
        Me.txtNome.Tag = "consum"
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Control
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(244, 18)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.ReadOnly = True
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(38, 21)
        Me.txtZona.TabIndex = 3
        Me.txtZona.TabStop = False
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Control
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(284, 18)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.ReadOnly = True
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(29, 21)
        Me.txtLivro.TabIndex = 4
        Me.txtLivro.TabStop = False
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Control
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(315, 18)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.ReadOnly = True
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(57, 21)
        Me.txtConta.TabIndex = 5
        Me.txtConta.TabStop = False
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtUnid_Id
        '
        Me.txtUnid_Id.AcceptsReturn = True
        Me.txtUnid_Id.BackColor = System.Drawing.SystemColors.Control
        Me.txtUnid_Id.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUnid_Id.ForeColor = System.Drawing.Color.Black
        Me.txtUnid_Id.Location = New System.Drawing.Point(441, 18)
        Me.txtUnid_Id.MaxLength = 0
        Me.txtUnid_Id.Name = "txtUnid_Id"
        Me.txtUnid_Id.ReadOnly = True
        Me.txtUnid_Id.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUnid_Id.Size = New System.Drawing.Size(57, 21)
        Me.txtUnid_Id.TabIndex = 7
        Me.txtUnid_Id.TabStop = False
        Me.txtUnid_Id.Tag = "consum"
        Me.txtUnid_Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtGrupo
        '
        Me.txtGrupo.AcceptsReturn = True
        Me.txtGrupo.BackColor = System.Drawing.SystemColors.Control
        Me.txtGrupo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGrupo.ForeColor = System.Drawing.Color.Black
        Me.txtGrupo.Location = New System.Drawing.Point(417, 18)
        Me.txtGrupo.MaxLength = 0
        Me.txtGrupo.Name = "txtGrupo"
        Me.txtGrupo.ReadOnly = True
        Me.txtGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGrupo.Size = New System.Drawing.Size(19, 21)
        Me.txtGrupo.TabIndex = 6
        Me.txtGrupo.TabStop = False
        Me.txtGrupo.Tag = "consum"
        Me.txtGrupo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtUnidade_Consumidora_Sefaz
        '
        Me.txtUnidade_Consumidora_Sefaz.AcceptsReturn = True
        Me.txtUnidade_Consumidora_Sefaz.BackColor = System.Drawing.SystemColors.Window
        Me.txtUnidade_Consumidora_Sefaz.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUnidade_Consumidora_Sefaz.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUnidade_Consumidora_Sefaz.Location = New System.Drawing.Point(86, 135)
        Me.txtUnidade_Consumidora_Sefaz.MaxLength = 11
        Me.txtUnidade_Consumidora_Sefaz.Name = "txtUnidade_Consumidora_Sefaz"
        Me.txtUnidade_Consumidora_Sefaz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUnidade_Consumidora_Sefaz.Size = New System.Drawing.Size(519, 21)
        Me.txtUnidade_Consumidora_Sefaz.TabIndex = 15
        '
        'txtId
        '
        Me.txtId.AcceptsReturn = True
        Me.txtId.BackColor = System.Drawing.SystemColors.Control
        Me.txtId.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtId.Location = New System.Drawing.Point(86, 19)
        Me.txtId.MaxLength = 11
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtId.Size = New System.Drawing.Size(93, 21)
        Me.txtId.TabIndex = 1
        Me.txtId.TabStop = False
        Me.txtId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNumero_Concessao
        '
        Me.txtNumero_Concessao.AcceptsReturn = True
        Me.txtNumero_Concessao.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumero_Concessao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumero_Concessao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumero_Concessao.Location = New System.Drawing.Point(86, 77)
        Me.txtNumero_Concessao.MaxLength = 30
        Me.txtNumero_Concessao.Name = "txtNumero_Concessao"
        Me.txtNumero_Concessao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumero_Concessao.Size = New System.Drawing.Size(519, 21)
        Me.txtNumero_Concessao.TabIndex = 11
        '
        'txtNumero_Beneficio
        '
        Me.txtNumero_Beneficio.AcceptsReturn = True
        Me.txtNumero_Beneficio.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumero_Beneficio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumero_Beneficio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumero_Beneficio.Location = New System.Drawing.Point(86, 106)
        Me.txtNumero_Beneficio.MaxLength = 11
        Me.txtNumero_Beneficio.Name = "txtNumero_Beneficio"
        Me.txtNumero_Beneficio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumero_Beneficio.Size = New System.Drawing.Size(519, 21)
        Me.txtNumero_Beneficio.TabIndex = 13
        '
        'dtpVigencia_Inicio
        '
        Me.dtpVigencia_Inicio.CustomFormat = "MM/yyyy"
        Me.dtpVigencia_Inicio.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpVigencia_Inicio.Location = New System.Drawing.Point(248, 163)
        Me.dtpVigencia_Inicio.Name = "dtpVigencia_Inicio"
        Me.dtpVigencia_Inicio.Size = New System.Drawing.Size(96, 21)
        Me.dtpVigencia_Inicio.TabIndex = 19
        '
        'dtpData_Pedido
        '
        Me.dtpData_Pedido.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpData_Pedido.Location = New System.Drawing.Point(73, 163)
        Me.dtpData_Pedido.Name = "dtpData_Pedido"
        Me.dtpData_Pedido.Size = New System.Drawing.Size(93, 21)
        Me.dtpData_Pedido.TabIndex = 17
        '
        'dtpVigencia_Fim
        '
        Me.dtpVigencia_Fim.CustomFormat = "MM/yyyy"
        Me.dtpVigencia_Fim.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpVigencia_Fim.Location = New System.Drawing.Point(445, 163)
        Me.dtpVigencia_Fim.Name = "dtpVigencia_Fim"
        Me.dtpVigencia_Fim.Size = New System.Drawing.Size(96, 21)
        Me.dtpVigencia_Fim.TabIndex = 21
        '
        '_lblAux_8
        '
        Me._lblAux_8.AutoSize = True
        Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(7, 167)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(69, 13)
        Me._lblAux_8.TabIndex = 16
        Me._lblAux_8.Text = "Data Pedido:"
        '
        '_lblAux_7
        '
        Me._lblAux_7.AutoSize = True
        Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
        Me._lblAux_7.Location = New System.Drawing.Point(350, 167)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(91, 13)
        Me._lblAux_7.TabIndex = 20
        Me._lblAux_7.Text = "Vigência Término:"
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(168, 167)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(78, 13)
        Me._lblAux_6.TabIndex = 18
        Me._lblAux_6.Text = "Vigência Inicio:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(6, 138)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(64, 13)
        Me._lblAux_4.TabIndex = 14
        Me._lblAux_4.Text = "Cód. Sefaz:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(10, 51)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(38, 13)
        Me._lblAux_2.TabIndex = 8
        Me._lblAux_2.Text = "Nome:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(201, 22)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(37, 13)
        Me._lblAux_1.TabIndex = 2
        Me._lblAux_1.Text = "Z.L.C:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(7, 22)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(44, 13)
        Me._lblAux_0.TabIndex = 0
        Me._lblAux_0.Text = "Código:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(6, 80)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(74, 13)
        Me._lblAux_3.TabIndex = 10
        Me._lblAux_3.Text = "N.Concessão:"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(6, 109)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(65, 13)
        Me._lblAux_5.TabIndex = 12
        Me._lblAux_5.Text = "N.Benefício:"
        '
        'frmCadastroMicroGeracaoConvenioSefaz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(620, 229)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdNovo)
        Me.Controls.Add(Me.cmdExcluir)
        Me.Controls.Add(Me.cmdLocalizar)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.fmeCadastro)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(636, 268)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(636, 268)
        Me.Name = "frmCadastroMicroGeracaoConvenioSefaz"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro Micro Geração Convênio SEFAZ"
        Me.fmeCadastro.ResumeLayout(False)
        Me.fmeCadastro.PerformLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
