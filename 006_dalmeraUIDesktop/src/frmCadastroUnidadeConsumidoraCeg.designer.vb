<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroUnidadeConsumidoraCeg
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
	Public WithEvents txtCons_Id As System.Windows.Forms.TextBox
	Public WithEvents txtId As System.Windows.Forms.TextBox
	Public WithEvents chkAtivo As System.Windows.Forms.CheckBox
	Public WithEvents txtDescricao_Clas As System.Windows.Forms.TextBox
	Public WithEvents txtClas As System.Windows.Forms.TextBox
	Public WithEvents txtGrupo As System.Windows.Forms.TextBox
	Public WithEvents txtNome As System.Windows.Forms.TextBox
	Public WithEvents txtCpf_Cnpj As System.Windows.Forms.TextBox
	Public WithEvents txtUnid_Id As System.Windows.Forms.TextBox
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents txtTa As System.Windows.Forms.TextBox
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _lblAux_5 As System.Windows.Forms.Label
	Public WithEvents _lblAux_6 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents fmeDadosUnidadeConsumidora As System.Windows.Forms.GroupBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents cmdLocalizar As System.Windows.Forms.Button
	Public WithEvents cmdExcluir As System.Windows.Forms.Button
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents cmdNovo As System.Windows.Forms.Button
	Public WithEvents txtSigla_Ceg_Situacao As System.Windows.Forms.TextBox
	Public WithEvents txtId_Ceg_Situacao As System.Windows.Forms.TextBox
	Public WithEvents txtDescricao_Ceg_Situacao As System.Windows.Forms.TextBox
	Public WithEvents cmdLocalizar_Ceg_Situacao As System.Windows.Forms.Button
	Public WithEvents txtSigla_Ceg_Tipos As System.Windows.Forms.TextBox
	Public WithEvents txtId_Ceg_Tipos As System.Windows.Forms.TextBox
	Public WithEvents txtDescricao_Ceg_Tipos As System.Windows.Forms.TextBox
	Public WithEvents cmdLocalizar_Ceg_Tipos As System.Windows.Forms.Button
	Public WithEvents txtSigla_Ceg_Modalidade As System.Windows.Forms.TextBox
	Public WithEvents txtId_Ceg_Modalidade As System.Windows.Forms.TextBox
	Public WithEvents txtDescricao_Ceg_Modalidade As System.Windows.Forms.TextBox
	Public WithEvents cmdLocalizar_Ceg_Modalidade As System.Windows.Forms.Button
	Public WithEvents txtPotencia As System.Windows.Forms.TextBox
	Public WithEvents txtCeg As System.Windows.Forms.TextBox
	Public WithEvents dtpDt_Conexao As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpDt_Situacao As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_13 As System.Windows.Forms.Label
	Public WithEvents _lblAux_16 As System.Windows.Forms.Label
	Public WithEvents _lblAux_15 As System.Windows.Forms.Label
	Public WithEvents _lblAux_14 As System.Windows.Forms.Label
	Public WithEvents _lblAux_12 As System.Windows.Forms.Label
	Public WithEvents _lblAux_11 As System.Windows.Forms.Label
	Public WithEvents _lblAux_10 As System.Windows.Forms.Label
	Public WithEvents fmeDadosGeradora As System.Windows.Forms.GroupBox
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroUnidadeConsumidoraCeg))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtCons_Id = New System.Windows.Forms.TextBox()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.fmeDadosUnidadeConsumidora = New System.Windows.Forms.GroupBox()
        Me.chkAtivo = New System.Windows.Forms.CheckBox()
        Me.txtDescricao_Clas = New System.Windows.Forms.TextBox()
        Me.txtClas = New System.Windows.Forms.TextBox()
        Me.txtGrupo = New System.Windows.Forms.TextBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtCpf_Cnpj = New System.Windows.Forms.TextBox()
        Me.txtUnid_Id = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtTa = New System.Windows.Forms.TextBox()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me._lblAux_6 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdLocalizar = New System.Windows.Forms.Button()
        Me.cmdExcluir = New System.Windows.Forms.Button()
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.cmdNovo = New System.Windows.Forms.Button()
        Me.fmeDadosGeradora = New System.Windows.Forms.GroupBox()
        Me.txtSigla_Ceg_Situacao = New System.Windows.Forms.TextBox()
        Me.txtId_Ceg_Situacao = New System.Windows.Forms.TextBox()
        Me.txtDescricao_Ceg_Situacao = New System.Windows.Forms.TextBox()
        Me.cmdLocalizar_Ceg_Situacao = New System.Windows.Forms.Button()
        Me.txtSigla_Ceg_Tipos = New System.Windows.Forms.TextBox()
        Me.txtId_Ceg_Tipos = New System.Windows.Forms.TextBox()
        Me.txtDescricao_Ceg_Tipos = New System.Windows.Forms.TextBox()
        Me.cmdLocalizar_Ceg_Tipos = New System.Windows.Forms.Button()
        Me.txtSigla_Ceg_Modalidade = New System.Windows.Forms.TextBox()
        Me.txtId_Ceg_Modalidade = New System.Windows.Forms.TextBox()
        Me.txtDescricao_Ceg_Modalidade = New System.Windows.Forms.TextBox()
        Me.cmdLocalizar_Ceg_Modalidade = New System.Windows.Forms.Button()
        Me.txtPotencia = New System.Windows.Forms.TextBox()
        Me.txtCeg = New System.Windows.Forms.TextBox()
        Me.dtpDt_Conexao = New System.Windows.Forms.DateTimePicker()
        Me.dtpDt_Situacao = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_13 = New System.Windows.Forms.Label()
        Me._lblAux_16 = New System.Windows.Forms.Label()
        Me._lblAux_15 = New System.Windows.Forms.Label()
        Me._lblAux_14 = New System.Windows.Forms.Label()
        Me._lblAux_12 = New System.Windows.Forms.Label()
        Me._lblAux_11 = New System.Windows.Forms.Label()
        Me._lblAux_10 = New System.Windows.Forms.Label()
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fmeDadosUnidadeConsumidora.SuspendLayout()
        Me.fmeDadosGeradora.SuspendLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCons_Id
        '
        Me.txtCons_Id.AcceptsReturn = True
        Me.txtCons_Id.BackColor = System.Drawing.SystemColors.Control
        Me.txtCons_Id.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCons_Id.ForeColor = System.Drawing.Color.Black
        Me.txtCons_Id.Location = New System.Drawing.Point(537, 33)
        Me.txtCons_Id.MaxLength = 0
        Me.txtCons_Id.Name = "txtCons_Id"
        Me.txtCons_Id.ReadOnly = True
        Me.txtCons_Id.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCons_Id.Size = New System.Drawing.Size(81, 21)
        Me.txtCons_Id.TabIndex = 50
        Me.txtCons_Id.TabStop = False
        Me.txtCons_Id.Tag = "consum"
        Me.txtCons_Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCons_Id.Visible = False
        '
        'txtId
        '
        Me.txtId.AcceptsReturn = True
        Me.txtId.BackColor = System.Drawing.SystemColors.Control
        Me.txtId.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtId.ForeColor = System.Drawing.Color.Black
        Me.txtId.Location = New System.Drawing.Point(537, 7)
        Me.txtId.MaxLength = 0
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtId.Size = New System.Drawing.Size(81, 21)
        Me.txtId.TabIndex = 49
        Me.txtId.TabStop = False
        Me.txtId.Tag = "consum"
        Me.txtId.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtId.Visible = False
        '
        'fmeDadosUnidadeConsumidora
        '
        Me.fmeDadosUnidadeConsumidora.BackColor = System.Drawing.SystemColors.Control
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me.chkAtivo)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me.txtDescricao_Clas)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me.txtClas)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me.txtGrupo)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me.txtNome)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me.txtCpf_Cnpj)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me.txtUnid_Id)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me.txtConta)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me.txtLivro)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me.txtZona)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me.txtTa)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me._lblAux_4)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me._lblAux_3)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me._lblAux_5)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me._lblAux_6)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me._lblAux_2)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me._lblAux_1)
        Me.fmeDadosUnidadeConsumidora.Controls.Add(Me._lblAux_0)
        Me.fmeDadosUnidadeConsumidora.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeDadosUnidadeConsumidora.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeDadosUnidadeConsumidora.Location = New System.Drawing.Point(4, 61)
        Me.fmeDadosUnidadeConsumidora.Name = "fmeDadosUnidadeConsumidora"
        Me.fmeDadosUnidadeConsumidora.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeDadosUnidadeConsumidora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeDadosUnidadeConsumidora.Size = New System.Drawing.Size(653, 102)
        Me.fmeDadosUnidadeConsumidora.TabIndex = 6
        Me.fmeDadosUnidadeConsumidora.TabStop = False
        Me.fmeDadosUnidadeConsumidora.Text = "Dados Unidade Consumidora"
        '
        'chkAtivo
        '
        Me.chkAtivo.BackColor = System.Drawing.SystemColors.Control
        Me.chkAtivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAtivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAtivo.Location = New System.Drawing.Point(209, 20)
        Me.chkAtivo.Name = "chkAtivo"
        Me.chkAtivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAtivo.Size = New System.Drawing.Size(63, 17)
        Me.chkAtivo.TabIndex = 11
        Me.chkAtivo.TabStop = False
        Me.chkAtivo.Text = "Ativo"
        Me.chkAtivo.UseVisualStyleBackColor = False
        '
        'txtDescricao_Clas
        '
        Me.txtDescricao_Clas.AcceptsReturn = True
        Me.txtDescricao_Clas.BackColor = System.Drawing.SystemColors.Control
        Me.txtDescricao_Clas.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescricao_Clas.ForeColor = System.Drawing.Color.Black
        Me.txtDescricao_Clas.Location = New System.Drawing.Point(110, 43)
        Me.txtDescricao_Clas.MaxLength = 0
        Me.txtDescricao_Clas.Name = "txtDescricao_Clas"
        Me.txtDescricao_Clas.ReadOnly = True
        Me.txtDescricao_Clas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescricao_Clas.Size = New System.Drawing.Size(499, 21)
        Me.txtDescricao_Clas.TabIndex = 20
        Me.txtDescricao_Clas.TabStop = False
        Me.txtDescricao_Clas.Tag = "consum"
        '
        'txtClas
        '
        Me.txtClas.AcceptsReturn = True
        Me.txtClas.BackColor = System.Drawing.SystemColors.Control
        Me.txtClas.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtClas.ForeColor = System.Drawing.Color.Black
        Me.txtClas.Location = New System.Drawing.Point(51, 43)
        Me.txtClas.MaxLength = 0
        Me.txtClas.Name = "txtClas"
        Me.txtClas.ReadOnly = True
        Me.txtClas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtClas.Size = New System.Drawing.Size(57, 21)
        Me.txtClas.TabIndex = 19
        Me.txtClas.TabStop = False
        Me.txtClas.Tag = "consum"
        Me.txtClas.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtGrupo
        '
        Me.txtGrupo.AcceptsReturn = True
        Me.txtGrupo.BackColor = System.Drawing.SystemColors.Control
        Me.txtGrupo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGrupo.ForeColor = System.Drawing.Color.Black
        Me.txtGrupo.Location = New System.Drawing.Point(569, 18)
        Me.txtGrupo.MaxLength = 0
        Me.txtGrupo.Name = "txtGrupo"
        Me.txtGrupo.ReadOnly = True
        Me.txtGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGrupo.Size = New System.Drawing.Size(39, 21)
        Me.txtGrupo.TabIndex = 17
        Me.txtGrupo.TabStop = False
        Me.txtGrupo.Tag = "consum"
        Me.txtGrupo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = True
        Me.txtNome.BackColor = System.Drawing.SystemColors.Control
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Location = New System.Drawing.Point(51, 67)
        Me.txtNome.MaxLength = 0
        Me.txtNome.Name = "txtNome"
        Me.txtNome.ReadOnly = True
        Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNome.Size = New System.Drawing.Size(392, 21)
        Me.txtNome.TabIndex = 22
        Me.txtNome.TabStop = False
        Me.txtNome.Tag = "consum"
        '
        'txtCpf_Cnpj
        '
        Me.txtCpf_Cnpj.AcceptsReturn = True
        Me.txtCpf_Cnpj.BackColor = System.Drawing.SystemColors.Control
        Me.txtCpf_Cnpj.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCpf_Cnpj.ForeColor = System.Drawing.Color.Black
        Me.txtCpf_Cnpj.Location = New System.Drawing.Point(473, 67)
        Me.txtCpf_Cnpj.MaxLength = 0
        Me.txtCpf_Cnpj.Name = "txtCpf_Cnpj"
        Me.txtCpf_Cnpj.ReadOnly = True
        Me.txtCpf_Cnpj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCpf_Cnpj.Size = New System.Drawing.Size(136, 21)
        Me.txtCpf_Cnpj.TabIndex = 24
        Me.txtCpf_Cnpj.TabStop = False
        Me.txtCpf_Cnpj.Tag = "consum"
        Me.txtCpf_Cnpj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtUnid_Id
        '
        Me.txtUnid_Id.AcceptsReturn = True
        Me.txtUnid_Id.BackColor = System.Drawing.SystemColors.Control
        Me.txtUnid_Id.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUnid_Id.ForeColor = System.Drawing.Color.Black
        Me.txtUnid_Id.Location = New System.Drawing.Point(331, 18)
        Me.txtUnid_Id.MaxLength = 0
        Me.txtUnid_Id.Name = "txtUnid_Id"
        Me.txtUnid_Id.ReadOnly = True
        Me.txtUnid_Id.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUnid_Id.Size = New System.Drawing.Size(81, 21)
        Me.txtUnid_Id.TabIndex = 13
        Me.txtUnid_Id.TabStop = False
        Me.txtUnid_Id.Tag = "consum"
        Me.txtUnid_Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Control
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.Color.Black
        Me.txtConta.Location = New System.Drawing.Point(131, 18)
        Me.txtConta.MaxLength = 0
        Me.txtConta.Name = "txtConta"
        Me.txtConta.ReadOnly = True
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(73, 21)
        Me.txtConta.TabIndex = 10
        Me.txtConta.TabStop = False
        Me.txtConta.Tag = "consum"
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Control
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.Color.Black
        Me.txtLivro.Location = New System.Drawing.Point(96, 18)
        Me.txtLivro.MaxLength = 0
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.ReadOnly = True
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(33, 21)
        Me.txtLivro.TabIndex = 9
        Me.txtLivro.TabStop = False
        Me.txtLivro.Tag = "consum"
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Control
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.Color.Black
        Me.txtZona.Location = New System.Drawing.Point(51, 18)
        Me.txtZona.MaxLength = 0
        Me.txtZona.Name = "txtZona"
        Me.txtZona.ReadOnly = True
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(42, 21)
        Me.txtZona.TabIndex = 8
        Me.txtZona.TabStop = False
        Me.txtZona.Tag = "consum"
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTa
        '
        Me.txtTa.AcceptsReturn = True
        Me.txtTa.BackColor = System.Drawing.SystemColors.Control
        Me.txtTa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTa.ForeColor = System.Drawing.Color.Black
        Me.txtTa.Location = New System.Drawing.Point(443, 18)
        Me.txtTa.MaxLength = 0
        Me.txtTa.Name = "txtTa"
        Me.txtTa.ReadOnly = True
        Me.txtTa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTa.Size = New System.Drawing.Size(57, 21)
        Me.txtTa.TabIndex = 15
        Me.txtTa.TabStop = False
        Me.txtTa.Tag = "consum"
        Me.txtTa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(5, 47)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(46, 13)
        Me._lblAux_4.TabIndex = 18
        Me._lblAux_4.Text = "Classe:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(521, 21)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(44, 13)
        Me._lblAux_3.TabIndex = 16
        Me._lblAux_3.Text = "Grupo:"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(5, 71)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(42, 13)
        Me._lblAux_5.TabIndex = 21
        Me._lblAux_5.Text = "Nome:"
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(442, 71)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(30, 13)
        Me._lblAux_6.TabIndex = 23
        Me._lblAux_6.Text = "CPF:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(415, 22)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(29, 13)
        Me._lblAux_2.TabIndex = 14
        Me._lblAux_2.Text = "Tar:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(277, 21)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_1.TabIndex = 12
        Me._lblAux_1.Text = "Código:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(5, 22)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(36, 13)
        Me._lblAux_0.TabIndex = 7
        Me._lblAux_0.Text = "Z.L.C:"
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(152, 8)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 5
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(460, 8)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
        Me.cmdImprimir.TabIndex = 4
        Me.cmdImprimir.TabStop = False
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.UseVisualStyleBackColor = False
        Me.cmdImprimir.Visible = False
        '
        'cmdLocalizar
        '
        Me.cmdLocalizar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizar.Location = New System.Drawing.Point(314, 8)
        Me.cmdLocalizar.Name = "cmdLocalizar"
        Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizar.Size = New System.Drawing.Size(73, 25)
        Me.cmdLocalizar.TabIndex = 3
        Me.cmdLocalizar.TabStop = False
        Me.cmdLocalizar.Text = "&Localizar"
        Me.cmdLocalizar.UseVisualStyleBackColor = False
        Me.cmdLocalizar.Visible = False
        '
        'cmdExcluir
        '
        Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcluir.Location = New System.Drawing.Point(79, 8)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcluir.Size = New System.Drawing.Size(73, 25)
        Me.cmdExcluir.TabIndex = 2
        Me.cmdExcluir.Text = "&Excluir"
        Me.cmdExcluir.UseVisualStyleBackColor = False
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Location = New System.Drawing.Point(6, 8)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
        Me.cmdSalvar.TabIndex = 1
        Me.cmdSalvar.Text = "&Salvar"
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdNovo
        '
        Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNovo.Location = New System.Drawing.Point(387, 8)
        Me.cmdNovo.Name = "cmdNovo"
        Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNovo.Size = New System.Drawing.Size(73, 25)
        Me.cmdNovo.TabIndex = 0
        Me.cmdNovo.TabStop = False
        Me.cmdNovo.Text = "&Novo"
        Me.cmdNovo.UseVisualStyleBackColor = False
        Me.cmdNovo.Visible = False
        '
        'fmeDadosGeradora
        '
        Me.fmeDadosGeradora.BackColor = System.Drawing.SystemColors.Control
        Me.fmeDadosGeradora.Controls.Add(Me.txtSigla_Ceg_Situacao)
        Me.fmeDadosGeradora.Controls.Add(Me.txtId_Ceg_Situacao)
        Me.fmeDadosGeradora.Controls.Add(Me.txtDescricao_Ceg_Situacao)
        Me.fmeDadosGeradora.Controls.Add(Me.cmdLocalizar_Ceg_Situacao)
        Me.fmeDadosGeradora.Controls.Add(Me.txtSigla_Ceg_Tipos)
        Me.fmeDadosGeradora.Controls.Add(Me.txtId_Ceg_Tipos)
        Me.fmeDadosGeradora.Controls.Add(Me.txtDescricao_Ceg_Tipos)
        Me.fmeDadosGeradora.Controls.Add(Me.cmdLocalizar_Ceg_Tipos)
        Me.fmeDadosGeradora.Controls.Add(Me.txtSigla_Ceg_Modalidade)
        Me.fmeDadosGeradora.Controls.Add(Me.txtId_Ceg_Modalidade)
        Me.fmeDadosGeradora.Controls.Add(Me.txtDescricao_Ceg_Modalidade)
        Me.fmeDadosGeradora.Controls.Add(Me.cmdLocalizar_Ceg_Modalidade)
        Me.fmeDadosGeradora.Controls.Add(Me.txtPotencia)
        Me.fmeDadosGeradora.Controls.Add(Me.txtCeg)
        Me.fmeDadosGeradora.Controls.Add(Me.dtpDt_Conexao)
        Me.fmeDadosGeradora.Controls.Add(Me.dtpDt_Situacao)
        Me.fmeDadosGeradora.Controls.Add(Me._lblAux_13)
        Me.fmeDadosGeradora.Controls.Add(Me._lblAux_16)
        Me.fmeDadosGeradora.Controls.Add(Me._lblAux_15)
        Me.fmeDadosGeradora.Controls.Add(Me._lblAux_14)
        Me.fmeDadosGeradora.Controls.Add(Me._lblAux_12)
        Me.fmeDadosGeradora.Controls.Add(Me._lblAux_11)
        Me.fmeDadosGeradora.Controls.Add(Me._lblAux_10)
        Me.fmeDadosGeradora.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeDadosGeradora.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeDadosGeradora.Location = New System.Drawing.Point(4, 162)
        Me.fmeDadosGeradora.Name = "fmeDadosGeradora"
        Me.fmeDadosGeradora.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeDadosGeradora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeDadosGeradora.Size = New System.Drawing.Size(653, 133)
        Me.fmeDadosGeradora.TabIndex = 25
        Me.fmeDadosGeradora.TabStop = False
        Me.fmeDadosGeradora.Text = "Dados Geradora"
        '
        'txtSigla_Ceg_Situacao
        '
        Me.txtSigla_Ceg_Situacao.AcceptsReturn = True
        Me.txtSigla_Ceg_Situacao.BackColor = System.Drawing.SystemColors.Control
        Me.txtSigla_Ceg_Situacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSigla_Ceg_Situacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSigla_Ceg_Situacao.Location = New System.Drawing.Point(243, 104)
        Me.txtSigla_Ceg_Situacao.MaxLength = 11
        Me.txtSigla_Ceg_Situacao.Name = "txtSigla_Ceg_Situacao"
        Me.txtSigla_Ceg_Situacao.ReadOnly = True
        Me.txtSigla_Ceg_Situacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSigla_Ceg_Situacao.Size = New System.Drawing.Size(61, 21)
        Me.txtSigla_Ceg_Situacao.TabIndex = 47
        Me.txtSigla_Ceg_Situacao.TabStop = False
        Me.txtSigla_Ceg_Situacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtId_Ceg_Situacao
        '
        Me.txtId_Ceg_Situacao.AcceptsReturn = True
        Me.txtId_Ceg_Situacao.BackColor = System.Drawing.SystemColors.Window
        Me.txtId_Ceg_Situacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtId_Ceg_Situacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtId_Ceg_Situacao.Location = New System.Drawing.Point(110, 104)
        Me.txtId_Ceg_Situacao.MaxLength = 11
        Me.txtId_Ceg_Situacao.Name = "txtId_Ceg_Situacao"
        Me.txtId_Ceg_Situacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtId_Ceg_Situacao.Size = New System.Drawing.Size(93, 21)
        Me.txtId_Ceg_Situacao.TabIndex = 45
        Me.txtId_Ceg_Situacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDescricao_Ceg_Situacao
        '
        Me.txtDescricao_Ceg_Situacao.AcceptsReturn = True
        Me.txtDescricao_Ceg_Situacao.BackColor = System.Drawing.SystemColors.Control
        Me.txtDescricao_Ceg_Situacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescricao_Ceg_Situacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescricao_Ceg_Situacao.Location = New System.Drawing.Point(310, 104)
        Me.txtDescricao_Ceg_Situacao.MaxLength = 11
        Me.txtDescricao_Ceg_Situacao.Name = "txtDescricao_Ceg_Situacao"
        Me.txtDescricao_Ceg_Situacao.ReadOnly = True
        Me.txtDescricao_Ceg_Situacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescricao_Ceg_Situacao.Size = New System.Drawing.Size(299, 21)
        Me.txtDescricao_Ceg_Situacao.TabIndex = 48
        Me.txtDescricao_Ceg_Situacao.TabStop = False
        Me.txtDescricao_Ceg_Situacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdLocalizar_Ceg_Situacao
        '
        Me.cmdLocalizar_Ceg_Situacao.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizar_Ceg_Situacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizar_Ceg_Situacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizar_Ceg_Situacao.Image = CType(resources.GetObject("cmdLocalizar_Ceg_Situacao.Image"), System.Drawing.Image)
        Me.cmdLocalizar_Ceg_Situacao.Location = New System.Drawing.Point(203, 102)
        Me.cmdLocalizar_Ceg_Situacao.Name = "cmdLocalizar_Ceg_Situacao"
        Me.cmdLocalizar_Ceg_Situacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizar_Ceg_Situacao.Size = New System.Drawing.Size(29, 25)
        Me.cmdLocalizar_Ceg_Situacao.TabIndex = 46
        Me.cmdLocalizar_Ceg_Situacao.TabStop = False
        Me.cmdLocalizar_Ceg_Situacao.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizar_Ceg_Situacao.UseVisualStyleBackColor = False
        '
        'txtSigla_Ceg_Tipos
        '
        Me.txtSigla_Ceg_Tipos.AcceptsReturn = True
        Me.txtSigla_Ceg_Tipos.BackColor = System.Drawing.SystemColors.Control
        Me.txtSigla_Ceg_Tipos.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSigla_Ceg_Tipos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSigla_Ceg_Tipos.Location = New System.Drawing.Point(243, 78)
        Me.txtSigla_Ceg_Tipos.MaxLength = 11
        Me.txtSigla_Ceg_Tipos.Name = "txtSigla_Ceg_Tipos"
        Me.txtSigla_Ceg_Tipos.ReadOnly = True
        Me.txtSigla_Ceg_Tipos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSigla_Ceg_Tipos.Size = New System.Drawing.Size(61, 21)
        Me.txtSigla_Ceg_Tipos.TabIndex = 42
        Me.txtSigla_Ceg_Tipos.TabStop = False
        Me.txtSigla_Ceg_Tipos.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtId_Ceg_Tipos
        '
        Me.txtId_Ceg_Tipos.AcceptsReturn = True
        Me.txtId_Ceg_Tipos.BackColor = System.Drawing.SystemColors.Window
        Me.txtId_Ceg_Tipos.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtId_Ceg_Tipos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtId_Ceg_Tipos.Location = New System.Drawing.Point(110, 78)
        Me.txtId_Ceg_Tipos.MaxLength = 11
        Me.txtId_Ceg_Tipos.Name = "txtId_Ceg_Tipos"
        Me.txtId_Ceg_Tipos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtId_Ceg_Tipos.Size = New System.Drawing.Size(93, 21)
        Me.txtId_Ceg_Tipos.TabIndex = 40
        Me.txtId_Ceg_Tipos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDescricao_Ceg_Tipos
        '
        Me.txtDescricao_Ceg_Tipos.AcceptsReturn = True
        Me.txtDescricao_Ceg_Tipos.BackColor = System.Drawing.SystemColors.Control
        Me.txtDescricao_Ceg_Tipos.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescricao_Ceg_Tipos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescricao_Ceg_Tipos.Location = New System.Drawing.Point(310, 78)
        Me.txtDescricao_Ceg_Tipos.MaxLength = 11
        Me.txtDescricao_Ceg_Tipos.Name = "txtDescricao_Ceg_Tipos"
        Me.txtDescricao_Ceg_Tipos.ReadOnly = True
        Me.txtDescricao_Ceg_Tipos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescricao_Ceg_Tipos.Size = New System.Drawing.Size(299, 21)
        Me.txtDescricao_Ceg_Tipos.TabIndex = 43
        Me.txtDescricao_Ceg_Tipos.TabStop = False
        Me.txtDescricao_Ceg_Tipos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdLocalizar_Ceg_Tipos
        '
        Me.cmdLocalizar_Ceg_Tipos.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizar_Ceg_Tipos.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizar_Ceg_Tipos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizar_Ceg_Tipos.Image = CType(resources.GetObject("cmdLocalizar_Ceg_Tipos.Image"), System.Drawing.Image)
        Me.cmdLocalizar_Ceg_Tipos.Location = New System.Drawing.Point(203, 76)
        Me.cmdLocalizar_Ceg_Tipos.Name = "cmdLocalizar_Ceg_Tipos"
        Me.cmdLocalizar_Ceg_Tipos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizar_Ceg_Tipos.Size = New System.Drawing.Size(29, 25)
        Me.cmdLocalizar_Ceg_Tipos.TabIndex = 41
        Me.cmdLocalizar_Ceg_Tipos.TabStop = False
        Me.cmdLocalizar_Ceg_Tipos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizar_Ceg_Tipos.UseVisualStyleBackColor = False
        '
        'txtSigla_Ceg_Modalidade
        '
        Me.txtSigla_Ceg_Modalidade.AcceptsReturn = True
        Me.txtSigla_Ceg_Modalidade.BackColor = System.Drawing.SystemColors.Control
        Me.txtSigla_Ceg_Modalidade.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSigla_Ceg_Modalidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSigla_Ceg_Modalidade.Location = New System.Drawing.Point(243, 52)
        Me.txtSigla_Ceg_Modalidade.MaxLength = 11
        Me.txtSigla_Ceg_Modalidade.Name = "txtSigla_Ceg_Modalidade"
        Me.txtSigla_Ceg_Modalidade.ReadOnly = True
        Me.txtSigla_Ceg_Modalidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSigla_Ceg_Modalidade.Size = New System.Drawing.Size(61, 21)
        Me.txtSigla_Ceg_Modalidade.TabIndex = 37
        Me.txtSigla_Ceg_Modalidade.TabStop = False
        Me.txtSigla_Ceg_Modalidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtId_Ceg_Modalidade
        '
        Me.txtId_Ceg_Modalidade.AcceptsReturn = True
        Me.txtId_Ceg_Modalidade.BackColor = System.Drawing.SystemColors.Window
        Me.txtId_Ceg_Modalidade.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtId_Ceg_Modalidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtId_Ceg_Modalidade.Location = New System.Drawing.Point(110, 52)
        Me.txtId_Ceg_Modalidade.MaxLength = 11
        Me.txtId_Ceg_Modalidade.Name = "txtId_Ceg_Modalidade"
        Me.txtId_Ceg_Modalidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtId_Ceg_Modalidade.Size = New System.Drawing.Size(93, 21)
        Me.txtId_Ceg_Modalidade.TabIndex = 35
        Me.txtId_Ceg_Modalidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDescricao_Ceg_Modalidade
        '
        Me.txtDescricao_Ceg_Modalidade.AcceptsReturn = True
        Me.txtDescricao_Ceg_Modalidade.BackColor = System.Drawing.SystemColors.Control
        Me.txtDescricao_Ceg_Modalidade.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescricao_Ceg_Modalidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescricao_Ceg_Modalidade.Location = New System.Drawing.Point(310, 52)
        Me.txtDescricao_Ceg_Modalidade.MaxLength = 11
        Me.txtDescricao_Ceg_Modalidade.Name = "txtDescricao_Ceg_Modalidade"
        Me.txtDescricao_Ceg_Modalidade.ReadOnly = True
        Me.txtDescricao_Ceg_Modalidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescricao_Ceg_Modalidade.Size = New System.Drawing.Size(299, 21)
        Me.txtDescricao_Ceg_Modalidade.TabIndex = 38
        Me.txtDescricao_Ceg_Modalidade.TabStop = False
        Me.txtDescricao_Ceg_Modalidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdLocalizar_Ceg_Modalidade
        '
        Me.cmdLocalizar_Ceg_Modalidade.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizar_Ceg_Modalidade.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizar_Ceg_Modalidade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizar_Ceg_Modalidade.Image = CType(resources.GetObject("cmdLocalizar_Ceg_Modalidade.Image"), System.Drawing.Image)
        Me.cmdLocalizar_Ceg_Modalidade.Location = New System.Drawing.Point(203, 50)
        Me.cmdLocalizar_Ceg_Modalidade.Name = "cmdLocalizar_Ceg_Modalidade"
        Me.cmdLocalizar_Ceg_Modalidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizar_Ceg_Modalidade.Size = New System.Drawing.Size(29, 25)
        Me.cmdLocalizar_Ceg_Modalidade.TabIndex = 36
        Me.cmdLocalizar_Ceg_Modalidade.TabStop = False
        Me.cmdLocalizar_Ceg_Modalidade.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizar_Ceg_Modalidade.UseVisualStyleBackColor = False
        '
        'txtPotencia
        '
        Me.txtPotencia.AcceptsReturn = True
        Me.txtPotencia.BackColor = System.Drawing.SystemColors.Window
        Me.txtPotencia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPotencia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPotencia.Location = New System.Drawing.Point(414, 24)
        Me.txtPotencia.MaxLength = 0
        Me.txtPotencia.Name = "txtPotencia"
        Me.txtPotencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPotencia.Size = New System.Drawing.Size(79, 21)
        Me.txtPotencia.TabIndex = 31
        '
        'txtCeg
        '
        Me.txtCeg.AcceptsReturn = True
        Me.txtCeg.BackColor = System.Drawing.SystemColors.Window
        Me.txtCeg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCeg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCeg.Location = New System.Drawing.Point(51, 24)
        Me.txtCeg.MaxLength = 0
        Me.txtCeg.Name = "txtCeg"
        Me.txtCeg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCeg.Size = New System.Drawing.Size(136, 21)
        Me.txtCeg.TabIndex = 27
        '
        'dtpDt_Conexao
        '
        Me.dtpDt_Conexao.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDt_Conexao.Location = New System.Drawing.Point(257, 24)
        Me.dtpDt_Conexao.Name = "dtpDt_Conexao"
        Me.dtpDt_Conexao.Size = New System.Drawing.Size(86, 21)
        Me.dtpDt_Conexao.TabIndex = 29
        '
        'dtpDt_Situacao
        '
        Me.dtpDt_Situacao.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDt_Situacao.Location = New System.Drawing.Point(555, 24)
        Me.dtpDt_Situacao.Name = "dtpDt_Situacao"
        Me.dtpDt_Situacao.Size = New System.Drawing.Size(86, 21)
        Me.dtpDt_Situacao.TabIndex = 33
        '
        '_lblAux_13
        '
        Me._lblAux_13.AutoSize = True
        Me._lblAux_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
        Me._lblAux_13.Location = New System.Drawing.Point(496, 28)
        Me._lblAux_13.Name = "_lblAux_13"
        Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_13.Size = New System.Drawing.Size(59, 13)
        Me._lblAux_13.TabIndex = 32
        Me._lblAux_13.Text = "Situação:"
        '
        '_lblAux_16
        '
        Me._lblAux_16.AutoSize = True
        Me._lblAux_16.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
        Me._lblAux_16.Location = New System.Drawing.Point(11, 108)
        Me._lblAux_16.Name = "_lblAux_16"
        Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_16.Size = New System.Drawing.Size(59, 13)
        Me._lblAux_16.TabIndex = 44
        Me._lblAux_16.Text = "Situação:"
        '
        '_lblAux_15
        '
        Me._lblAux_15.AutoSize = True
        Me._lblAux_15.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
        Me._lblAux_15.Location = New System.Drawing.Point(11, 82)
        Me._lblAux_15.Name = "_lblAux_15"
        Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_15.Size = New System.Drawing.Size(40, 13)
        Me._lblAux_15.TabIndex = 39
        Me._lblAux_15.Text = "Tipos:"
        '
        '_lblAux_14
        '
        Me._lblAux_14.AutoSize = True
        Me._lblAux_14.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
        Me._lblAux_14.Location = New System.Drawing.Point(11, 56)
        Me._lblAux_14.Name = "_lblAux_14"
        Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_14.Size = New System.Drawing.Size(75, 13)
        Me._lblAux_14.TabIndex = 34
        Me._lblAux_14.Text = "Modalidade:"
        '
        '_lblAux_12
        '
        Me._lblAux_12.AutoSize = True
        Me._lblAux_12.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
        Me._lblAux_12.Location = New System.Drawing.Point(349, 28)
        Me._lblAux_12.Name = "_lblAux_12"
        Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_12.Size = New System.Drawing.Size(59, 13)
        Me._lblAux_12.TabIndex = 30
        Me._lblAux_12.Text = "Potência:"
        '
        '_lblAux_11
        '
        Me._lblAux_11.AutoSize = True
        Me._lblAux_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
        Me._lblAux_11.Location = New System.Drawing.Point(194, 28)
        Me._lblAux_11.Name = "_lblAux_11"
        Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_11.Size = New System.Drawing.Size(59, 13)
        Me._lblAux_11.TabIndex = 28
        Me._lblAux_11.Text = "Conexão:"
        '
        '_lblAux_10
        '
        Me._lblAux_10.AutoSize = True
        Me._lblAux_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
        Me._lblAux_10.Location = New System.Drawing.Point(11, 28)
        Me._lblAux_10.Name = "_lblAux_10"
        Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_10.Size = New System.Drawing.Size(31, 13)
        Me._lblAux_10.TabIndex = 26
        Me._lblAux_10.Text = "Ceg:"
        '
        'frmCadastroUnidadeConsumidoraCeg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(669, 301)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtCons_Id)
        Me.Controls.Add(Me.txtId)
        Me.Controls.Add(Me.fmeDadosUnidadeConsumidora)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdLocalizar)
        Me.Controls.Add(Me.cmdExcluir)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmdNovo)
        Me.Controls.Add(Me.fmeDadosGeradora)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(685, 340)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(685, 340)
        Me.Name = "frmCadastroUnidadeConsumidoraCeg"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro Único de Empreendimentos de Geração (CEG)"
        Me.fmeDadosUnidadeConsumidora.ResumeLayout(False)
        Me.fmeDadosUnidadeConsumidora.PerformLayout()
        Me.fmeDadosGeradora.ResumeLayout(False)
        Me.fmeDadosGeradora.PerformLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
