Partial Friend Class frmCadastroRamal
    Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer "
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroRamal))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fmeCadastro = New System.Windows.Forms.GroupBox()
        Me.txtComprimento = New System.Windows.Forms.TextBox()
        Me.txtBitola = New System.Windows.Forms.TextBox()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me.opbSubterranea = New System.Windows.Forms.RadioButton()
        Me.opbArea = New System.Windows.Forms.RadioButton()
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.chkFaseA = New System.Windows.Forms.CheckBox()
        Me.chkFaseB = New System.Windows.Forms.CheckBox()
        Me.chkFaseC = New System.Windows.Forms.CheckBox()
        Me.chkFaseN = New System.Windows.Forms.CheckBox()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.cmdLocalizarRamalFormacao = New System.Windows.Forms.Button()
        Me.txtIdRamalFormacao = New System.Windows.Forms.TextBox()
        Me.txtDsRamalFormacao = New System.Windows.Forms.TextBox()
        Me.txtDsRamalIsolacao = New System.Windows.Forms.TextBox()
        Me.txtIdRamalIsolacao = New System.Windows.Forms.TextBox()
        Me.cmdLocalizaRamalIsolacao = New System.Windows.Forms.Button()
        Me.txtDsRamalMaterial = New System.Windows.Forms.TextBox()
        Me.txtIdRamalMaterial = New System.Windows.Forms.TextBox()
        Me.cmdLocalizarRamalMaterial = New System.Windows.Forms.Button()
        Me.txtDsRamalTensaoIsolacao = New System.Windows.Forms.TextBox()
        Me.txtIdRamalTensaoIsolacao = New System.Windows.Forms.TextBox()
        Me.cmdLocalizarRamalTensaoIsolacao = New System.Windows.Forms.Button()
        Me.txtDsProprietario = New System.Windows.Forms.TextBox()
        Me.txtIdProprietario = New System.Windows.Forms.TextBox()
        Me.cmdLocalizarProprietario = New System.Windows.Forms.Button()
        Me.txtDsSituacao = New System.Windows.Forms.TextBox()
        Me.txtIdSituacao = New System.Windows.Forms.TextBox()
        Me.cmdLocalizarSituacao = New System.Windows.Forms.Button()
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
        Me.cmdExcluiUnidadeConsumidora = New System.Windows.Forms.Button()
        Me.txtIdTipoPadraoMedicao = New System.Windows.Forms.TextBox()
        Me.txtIdUnidadeConsumidora = New System.Windows.Forms.TextBox()
        Me.cmdNovoUnidadeConsumdiora = New System.Windows.Forms.Button()
        Me.txtNomeUnidadeConsumidora = New System.Windows.Forms.TextBox()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.cmdLocalizarUnidadeConsumdiora = New System.Windows.Forms.Button()
        Me._lblAux_10 = New System.Windows.Forms.Label()
        Me._lblAux_9 = New System.Windows.Forms.Label()
        Me._lblAux_8 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me._lblAux_6 = New System.Windows.Forms.Label()
        Me._lblAux_7 = New System.Windows.Forms.Label()
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdLocalizar = New System.Windows.Forms.Button()
        Me.cmdExcluir = New System.Windows.Forms.Button()
        Me.cmdNovo = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.lblSituacao = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lvwUnidadesConsumidoras = New System.Windows.Forms.ListView()
        Me.fmeCadastro.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_2.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fmeCadastro
        '
        Me.fmeCadastro.BackColor = System.Drawing.SystemColors.Control
        Me.fmeCadastro.Controls.Add(Me.txtComprimento)
        Me.fmeCadastro.Controls.Add(Me.txtBitola)
        Me.fmeCadastro.Controls.Add(Me._fmeAux_1)
        Me.fmeCadastro.Controls.Add(Me._fmeAux_0)
        Me.fmeCadastro.Controls.Add(Me.txtDescricao)
        Me.fmeCadastro.Controls.Add(Me.txtId)
        Me.fmeCadastro.Controls.Add(Me.cmdLocalizarRamalFormacao)
        Me.fmeCadastro.Controls.Add(Me.txtIdRamalFormacao)
        Me.fmeCadastro.Controls.Add(Me.txtDsRamalFormacao)
        Me.fmeCadastro.Controls.Add(Me.txtDsRamalIsolacao)
        Me.fmeCadastro.Controls.Add(Me.txtIdRamalIsolacao)
        Me.fmeCadastro.Controls.Add(Me.cmdLocalizaRamalIsolacao)
        Me.fmeCadastro.Controls.Add(Me.txtDsRamalMaterial)
        Me.fmeCadastro.Controls.Add(Me.txtIdRamalMaterial)
        Me.fmeCadastro.Controls.Add(Me.cmdLocalizarRamalMaterial)
        Me.fmeCadastro.Controls.Add(Me.txtDsRamalTensaoIsolacao)
        Me.fmeCadastro.Controls.Add(Me.txtIdRamalTensaoIsolacao)
        Me.fmeCadastro.Controls.Add(Me.cmdLocalizarRamalTensaoIsolacao)
        Me.fmeCadastro.Controls.Add(Me.txtDsProprietario)
        Me.fmeCadastro.Controls.Add(Me.txtIdProprietario)
        Me.fmeCadastro.Controls.Add(Me.cmdLocalizarProprietario)
        Me.fmeCadastro.Controls.Add(Me.txtDsSituacao)
        Me.fmeCadastro.Controls.Add(Me.txtIdSituacao)
        Me.fmeCadastro.Controls.Add(Me.cmdLocalizarSituacao)
        Me.fmeCadastro.Controls.Add(Me._fmeAux_2)
        Me.fmeCadastro.Controls.Add(Me._lblAux_9)
        Me.fmeCadastro.Controls.Add(Me._lblAux_8)
        Me.fmeCadastro.Controls.Add(Me._lblAux_1)
        Me.fmeCadastro.Controls.Add(Me._lblAux_0)
        Me.fmeCadastro.Controls.Add(Me._lblAux_2)
        Me.fmeCadastro.Controls.Add(Me._lblAux_3)
        Me.fmeCadastro.Controls.Add(Me._lblAux_4)
        Me.fmeCadastro.Controls.Add(Me._lblAux_5)
        Me.fmeCadastro.Controls.Add(Me._lblAux_6)
        Me.fmeCadastro.Controls.Add(Me._lblAux_7)
        Me.fmeCadastro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeCadastro.Location = New System.Drawing.Point(3, 27)
        Me.fmeCadastro.Name = "fmeCadastro"
        Me.fmeCadastro.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeCadastro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeCadastro.Size = New System.Drawing.Size(546, 495)
        Me.fmeCadastro.TabIndex = 6
        Me.fmeCadastro.TabStop = False
        '
        'txtComprimento
        '
        Me.txtComprimento.AcceptsReturn = True
        Me.txtComprimento.BackColor = System.Drawing.SystemColors.Window
        Me.txtComprimento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComprimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComprimento.Location = New System.Drawing.Point(95, 286)
        Me.txtComprimento.MaxLength = 100
        Me.txtComprimento.Name = "txtComprimento"
        Me.txtComprimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComprimento.Size = New System.Drawing.Size(443, 21)
        Me.txtComprimento.TabIndex = 46
        '
        'txtBitola
        '
        Me.txtBitola.AcceptsReturn = True
        Me.txtBitola.BackColor = System.Drawing.SystemColors.Window
        Me.txtBitola.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBitola.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBitola.Location = New System.Drawing.Point(95, 259)
        Me.txtBitola.MaxLength = 100
        Me.txtBitola.Name = "txtBitola"
        Me.txtBitola.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBitola.Size = New System.Drawing.Size(443, 21)
        Me.txtBitola.TabIndex = 44
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.opbSubterranea)
        Me._fmeAux_1.Controls.Add(Me.opbArea)
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(372, 10)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(159, 39)
        Me._fmeAux_1.TabIndex = 14
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Tipo de Ligação: "
        '
        'opbSubterranea
        '
        Me.opbSubterranea.BackColor = System.Drawing.SystemColors.Control
        Me.opbSubterranea.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbSubterranea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbSubterranea.Location = New System.Drawing.Point(66, 18)
        Me.opbSubterranea.Name = "opbSubterranea"
        Me.opbSubterranea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbSubterranea.Size = New System.Drawing.Size(90, 15)
        Me.opbSubterranea.TabIndex = 16
        Me.opbSubterranea.TabStop = True
        Me.opbSubterranea.Text = "Subterrânea"
        Me.opbSubterranea.UseVisualStyleBackColor = False
        '
        'opbArea
        '
        Me.opbArea.BackColor = System.Drawing.SystemColors.Control
        Me.opbArea.Checked = True
        Me.opbArea.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbArea.Location = New System.Drawing.Point(10, 18)
        Me.opbArea.Name = "opbArea"
        Me.opbArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbArea.Size = New System.Drawing.Size(56, 17)
        Me.opbArea.TabIndex = 15
        Me.opbArea.TabStop = True
        Me.opbArea.Text = "Aérea"
        Me.opbArea.UseVisualStyleBackColor = False
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.chkFaseA)
        Me._fmeAux_0.Controls.Add(Me.chkFaseB)
        Me._fmeAux_0.Controls.Add(Me.chkFaseC)
        Me._fmeAux_0.Controls.Add(Me.chkFaseN)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(205, 10)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(159, 39)
        Me._fmeAux_0.TabIndex = 9
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Fase de Ligação: "
        '
        'chkFaseA
        '
        Me.chkFaseA.BackColor = System.Drawing.SystemColors.Control
        Me.chkFaseA.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFaseA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFaseA.Location = New System.Drawing.Point(17, 18)
        Me.chkFaseA.Name = "chkFaseA"
        Me.chkFaseA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFaseA.Size = New System.Drawing.Size(27, 16)
        Me.chkFaseA.TabIndex = 10
        Me.chkFaseA.Text = "A"
        Me.chkFaseA.UseVisualStyleBackColor = False
        '
        'chkFaseB
        '
        Me.chkFaseB.BackColor = System.Drawing.SystemColors.Control
        Me.chkFaseB.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFaseB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFaseB.Location = New System.Drawing.Point(50, 18)
        Me.chkFaseB.Name = "chkFaseB"
        Me.chkFaseB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFaseB.Size = New System.Drawing.Size(27, 18)
        Me.chkFaseB.TabIndex = 11
        Me.chkFaseB.Text = "B"
        Me.chkFaseB.UseVisualStyleBackColor = False
        '
        'chkFaseC
        '
        Me.chkFaseC.BackColor = System.Drawing.SystemColors.Control
        Me.chkFaseC.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFaseC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFaseC.Location = New System.Drawing.Point(82, 17)
        Me.chkFaseC.Name = "chkFaseC"
        Me.chkFaseC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFaseC.Size = New System.Drawing.Size(27, 20)
        Me.chkFaseC.TabIndex = 12
        Me.chkFaseC.Text = "C"
        Me.chkFaseC.UseVisualStyleBackColor = False
        '
        'chkFaseN
        '
        Me.chkFaseN.BackColor = System.Drawing.SystemColors.Control
        Me.chkFaseN.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFaseN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFaseN.Location = New System.Drawing.Point(116, 18)
        Me.chkFaseN.Name = "chkFaseN"
        Me.chkFaseN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFaseN.Size = New System.Drawing.Size(28, 17)
        Me.chkFaseN.TabIndex = 13
        Me.chkFaseN.Text = "N"
        Me.chkFaseN.UseVisualStyleBackColor = False
        '
        'txtDescricao
        '
        Me.txtDescricao.AcceptsReturn = True
        Me.txtDescricao.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescricao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescricao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescricao.Location = New System.Drawing.Point(95, 54)
        Me.txtDescricao.MaxLength = 100
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescricao.Size = New System.Drawing.Size(443, 21)
        Me.txtDescricao.TabIndex = 18
        '
        'txtId
        '
        Me.txtId.AcceptsReturn = True
        Me.txtId.BackColor = System.Drawing.SystemColors.Control
        Me.txtId.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtId.Location = New System.Drawing.Point(95, 19)
        Me.txtId.MaxLength = 11
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtId.Size = New System.Drawing.Size(93, 21)
        Me.txtId.TabIndex = 8
        Me.txtId.TabStop = False
        Me.txtId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdLocalizarRamalFormacao
        '
        Me.cmdLocalizarRamalFormacao.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizarRamalFormacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizarRamalFormacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizarRamalFormacao.Image = CType(resources.GetObject("cmdLocalizarRamalFormacao.Image"), System.Drawing.Image)
        Me.cmdLocalizarRamalFormacao.Location = New System.Drawing.Point(192, 79)
        Me.cmdLocalizarRamalFormacao.Name = "cmdLocalizarRamalFormacao"
        Me.cmdLocalizarRamalFormacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizarRamalFormacao.Size = New System.Drawing.Size(29, 27)
        Me.cmdLocalizarRamalFormacao.TabIndex = 21
        Me.cmdLocalizarRamalFormacao.TabStop = False
        Me.cmdLocalizarRamalFormacao.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizarRamalFormacao.UseVisualStyleBackColor = False
        '
        'txtIdRamalFormacao
        '
        Me.txtIdRamalFormacao.AcceptsReturn = True
        Me.txtIdRamalFormacao.BackColor = System.Drawing.SystemColors.Window
        Me.txtIdRamalFormacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdRamalFormacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdRamalFormacao.Location = New System.Drawing.Point(95, 82)
        Me.txtIdRamalFormacao.MaxLength = 11
        Me.txtIdRamalFormacao.Name = "txtIdRamalFormacao"
        Me.txtIdRamalFormacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdRamalFormacao.Size = New System.Drawing.Size(93, 21)
        Me.txtIdRamalFormacao.TabIndex = 20
        Me.txtIdRamalFormacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDsRamalFormacao
        '
        Me.txtDsRamalFormacao.AcceptsReturn = True
        Me.txtDsRamalFormacao.BackColor = System.Drawing.SystemColors.Control
        Me.txtDsRamalFormacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDsRamalFormacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDsRamalFormacao.Location = New System.Drawing.Point(223, 82)
        Me.txtDsRamalFormacao.MaxLength = 100
        Me.txtDsRamalFormacao.Name = "txtDsRamalFormacao"
        Me.txtDsRamalFormacao.ReadOnly = True
        Me.txtDsRamalFormacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDsRamalFormacao.Size = New System.Drawing.Size(315, 21)
        Me.txtDsRamalFormacao.TabIndex = 22
        Me.txtDsRamalFormacao.TabStop = False
        '
        'txtDsRamalIsolacao
        '
        Me.txtDsRamalIsolacao.AcceptsReturn = True
        Me.txtDsRamalIsolacao.BackColor = System.Drawing.SystemColors.Control
        Me.txtDsRamalIsolacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDsRamalIsolacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDsRamalIsolacao.Location = New System.Drawing.Point(223, 111)
        Me.txtDsRamalIsolacao.MaxLength = 100
        Me.txtDsRamalIsolacao.Name = "txtDsRamalIsolacao"
        Me.txtDsRamalIsolacao.ReadOnly = True
        Me.txtDsRamalIsolacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDsRamalIsolacao.Size = New System.Drawing.Size(315, 21)
        Me.txtDsRamalIsolacao.TabIndex = 26
        Me.txtDsRamalIsolacao.TabStop = False
        '
        'txtIdRamalIsolacao
        '
        Me.txtIdRamalIsolacao.AcceptsReturn = True
        Me.txtIdRamalIsolacao.BackColor = System.Drawing.SystemColors.Window
        Me.txtIdRamalIsolacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdRamalIsolacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdRamalIsolacao.Location = New System.Drawing.Point(95, 111)
        Me.txtIdRamalIsolacao.MaxLength = 11
        Me.txtIdRamalIsolacao.Name = "txtIdRamalIsolacao"
        Me.txtIdRamalIsolacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdRamalIsolacao.Size = New System.Drawing.Size(93, 21)
        Me.txtIdRamalIsolacao.TabIndex = 24
        Me.txtIdRamalIsolacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdLocalizaRamalIsolacao
        '
        Me.cmdLocalizaRamalIsolacao.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizaRamalIsolacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizaRamalIsolacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizaRamalIsolacao.Image = CType(resources.GetObject("cmdLocalizaRamalIsolacao.Image"), System.Drawing.Image)
        Me.cmdLocalizaRamalIsolacao.Location = New System.Drawing.Point(192, 109)
        Me.cmdLocalizaRamalIsolacao.Name = "cmdLocalizaRamalIsolacao"
        Me.cmdLocalizaRamalIsolacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizaRamalIsolacao.Size = New System.Drawing.Size(29, 27)
        Me.cmdLocalizaRamalIsolacao.TabIndex = 25
        Me.cmdLocalizaRamalIsolacao.TabStop = False
        Me.cmdLocalizaRamalIsolacao.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizaRamalIsolacao.UseVisualStyleBackColor = False
        '
        'txtDsRamalMaterial
        '
        Me.txtDsRamalMaterial.AcceptsReturn = True
        Me.txtDsRamalMaterial.BackColor = System.Drawing.SystemColors.Control
        Me.txtDsRamalMaterial.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDsRamalMaterial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDsRamalMaterial.Location = New System.Drawing.Point(223, 141)
        Me.txtDsRamalMaterial.MaxLength = 100
        Me.txtDsRamalMaterial.Name = "txtDsRamalMaterial"
        Me.txtDsRamalMaterial.ReadOnly = True
        Me.txtDsRamalMaterial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDsRamalMaterial.Size = New System.Drawing.Size(315, 21)
        Me.txtDsRamalMaterial.TabIndex = 30
        Me.txtDsRamalMaterial.TabStop = False
        '
        'txtIdRamalMaterial
        '
        Me.txtIdRamalMaterial.AcceptsReturn = True
        Me.txtIdRamalMaterial.BackColor = System.Drawing.SystemColors.Window
        Me.txtIdRamalMaterial.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdRamalMaterial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdRamalMaterial.Location = New System.Drawing.Point(95, 141)
        Me.txtIdRamalMaterial.MaxLength = 11
        Me.txtIdRamalMaterial.Name = "txtIdRamalMaterial"
        Me.txtIdRamalMaterial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdRamalMaterial.Size = New System.Drawing.Size(93, 21)
        Me.txtIdRamalMaterial.TabIndex = 28
        Me.txtIdRamalMaterial.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdLocalizarRamalMaterial
        '
        Me.cmdLocalizarRamalMaterial.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizarRamalMaterial.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizarRamalMaterial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizarRamalMaterial.Image = CType(resources.GetObject("cmdLocalizarRamalMaterial.Image"), System.Drawing.Image)
        Me.cmdLocalizarRamalMaterial.Location = New System.Drawing.Point(192, 138)
        Me.cmdLocalizarRamalMaterial.Name = "cmdLocalizarRamalMaterial"
        Me.cmdLocalizarRamalMaterial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizarRamalMaterial.Size = New System.Drawing.Size(29, 27)
        Me.cmdLocalizarRamalMaterial.TabIndex = 29
        Me.cmdLocalizarRamalMaterial.TabStop = False
        Me.cmdLocalizarRamalMaterial.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizarRamalMaterial.UseVisualStyleBackColor = False
        '
        'txtDsRamalTensaoIsolacao
        '
        Me.txtDsRamalTensaoIsolacao.AcceptsReturn = True
        Me.txtDsRamalTensaoIsolacao.BackColor = System.Drawing.SystemColors.Control
        Me.txtDsRamalTensaoIsolacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDsRamalTensaoIsolacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDsRamalTensaoIsolacao.Location = New System.Drawing.Point(223, 170)
        Me.txtDsRamalTensaoIsolacao.MaxLength = 100
        Me.txtDsRamalTensaoIsolacao.Name = "txtDsRamalTensaoIsolacao"
        Me.txtDsRamalTensaoIsolacao.ReadOnly = True
        Me.txtDsRamalTensaoIsolacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDsRamalTensaoIsolacao.Size = New System.Drawing.Size(315, 21)
        Me.txtDsRamalTensaoIsolacao.TabIndex = 34
        Me.txtDsRamalTensaoIsolacao.TabStop = False
        '
        'txtIdRamalTensaoIsolacao
        '
        Me.txtIdRamalTensaoIsolacao.AcceptsReturn = True
        Me.txtIdRamalTensaoIsolacao.BackColor = System.Drawing.SystemColors.Window
        Me.txtIdRamalTensaoIsolacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdRamalTensaoIsolacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdRamalTensaoIsolacao.Location = New System.Drawing.Point(95, 170)
        Me.txtIdRamalTensaoIsolacao.MaxLength = 11
        Me.txtIdRamalTensaoIsolacao.Name = "txtIdRamalTensaoIsolacao"
        Me.txtIdRamalTensaoIsolacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdRamalTensaoIsolacao.Size = New System.Drawing.Size(93, 21)
        Me.txtIdRamalTensaoIsolacao.TabIndex = 32
        Me.txtIdRamalTensaoIsolacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdLocalizarRamalTensaoIsolacao
        '
        Me.cmdLocalizarRamalTensaoIsolacao.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizarRamalTensaoIsolacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizarRamalTensaoIsolacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizarRamalTensaoIsolacao.Image = CType(resources.GetObject("cmdLocalizarRamalTensaoIsolacao.Image"), System.Drawing.Image)
        Me.cmdLocalizarRamalTensaoIsolacao.Location = New System.Drawing.Point(192, 168)
        Me.cmdLocalizarRamalTensaoIsolacao.Name = "cmdLocalizarRamalTensaoIsolacao"
        Me.cmdLocalizarRamalTensaoIsolacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizarRamalTensaoIsolacao.Size = New System.Drawing.Size(29, 27)
        Me.cmdLocalizarRamalTensaoIsolacao.TabIndex = 33
        Me.cmdLocalizarRamalTensaoIsolacao.TabStop = False
        Me.cmdLocalizarRamalTensaoIsolacao.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizarRamalTensaoIsolacao.UseVisualStyleBackColor = False
        '
        'txtDsProprietario
        '
        Me.txtDsProprietario.AcceptsReturn = True
        Me.txtDsProprietario.BackColor = System.Drawing.SystemColors.Control
        Me.txtDsProprietario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDsProprietario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDsProprietario.Location = New System.Drawing.Point(223, 200)
        Me.txtDsProprietario.MaxLength = 100
        Me.txtDsProprietario.Name = "txtDsProprietario"
        Me.txtDsProprietario.ReadOnly = True
        Me.txtDsProprietario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDsProprietario.Size = New System.Drawing.Size(315, 21)
        Me.txtDsProprietario.TabIndex = 38
        Me.txtDsProprietario.TabStop = False
        '
        'txtIdProprietario
        '
        Me.txtIdProprietario.AcceptsReturn = True
        Me.txtIdProprietario.BackColor = System.Drawing.SystemColors.Window
        Me.txtIdProprietario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdProprietario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdProprietario.Location = New System.Drawing.Point(95, 200)
        Me.txtIdProprietario.MaxLength = 11
        Me.txtIdProprietario.Name = "txtIdProprietario"
        Me.txtIdProprietario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdProprietario.Size = New System.Drawing.Size(93, 21)
        Me.txtIdProprietario.TabIndex = 36
        Me.txtIdProprietario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdLocalizarProprietario
        '
        Me.cmdLocalizarProprietario.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizarProprietario.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizarProprietario.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizarProprietario.Image = CType(resources.GetObject("cmdLocalizarProprietario.Image"), System.Drawing.Image)
        Me.cmdLocalizarProprietario.Location = New System.Drawing.Point(192, 197)
        Me.cmdLocalizarProprietario.Name = "cmdLocalizarProprietario"
        Me.cmdLocalizarProprietario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizarProprietario.Size = New System.Drawing.Size(29, 27)
        Me.cmdLocalizarProprietario.TabIndex = 37
        Me.cmdLocalizarProprietario.TabStop = False
        Me.cmdLocalizarProprietario.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizarProprietario.UseVisualStyleBackColor = False
        '
        'txtDsSituacao
        '
        Me.txtDsSituacao.AcceptsReturn = True
        Me.txtDsSituacao.BackColor = System.Drawing.SystemColors.Control
        Me.txtDsSituacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDsSituacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDsSituacao.Location = New System.Drawing.Point(223, 230)
        Me.txtDsSituacao.MaxLength = 100
        Me.txtDsSituacao.Name = "txtDsSituacao"
        Me.txtDsSituacao.ReadOnly = True
        Me.txtDsSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDsSituacao.Size = New System.Drawing.Size(315, 21)
        Me.txtDsSituacao.TabIndex = 42
        Me.txtDsSituacao.TabStop = False
        '
        'txtIdSituacao
        '
        Me.txtIdSituacao.AcceptsReturn = True
        Me.txtIdSituacao.BackColor = System.Drawing.SystemColors.Window
        Me.txtIdSituacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdSituacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdSituacao.Location = New System.Drawing.Point(95, 230)
        Me.txtIdSituacao.MaxLength = 11
        Me.txtIdSituacao.Name = "txtIdSituacao"
        Me.txtIdSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdSituacao.Size = New System.Drawing.Size(93, 21)
        Me.txtIdSituacao.TabIndex = 40
        Me.txtIdSituacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdLocalizarSituacao
        '
        Me.cmdLocalizarSituacao.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizarSituacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizarSituacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizarSituacao.Image = CType(resources.GetObject("cmdLocalizarSituacao.Image"), System.Drawing.Image)
        Me.cmdLocalizarSituacao.Location = New System.Drawing.Point(192, 227)
        Me.cmdLocalizarSituacao.Name = "cmdLocalizarSituacao"
        Me.cmdLocalizarSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizarSituacao.Size = New System.Drawing.Size(29, 27)
        Me.cmdLocalizarSituacao.TabIndex = 41
        Me.cmdLocalizarSituacao.TabStop = False
        Me.cmdLocalizarSituacao.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizarSituacao.UseVisualStyleBackColor = False
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.lvwUnidadesConsumidoras)
        Me._fmeAux_2.Controls.Add(Me.cmdExcluiUnidadeConsumidora)
        Me._fmeAux_2.Controls.Add(Me.txtIdTipoPadraoMedicao)
        Me._fmeAux_2.Controls.Add(Me.txtIdUnidadeConsumidora)
        Me._fmeAux_2.Controls.Add(Me.cmdNovoUnidadeConsumdiora)
        Me._fmeAux_2.Controls.Add(Me.txtNomeUnidadeConsumidora)
        Me._fmeAux_2.Controls.Add(Me.txtZona)
        Me._fmeAux_2.Controls.Add(Me.txtLivro)
        Me._fmeAux_2.Controls.Add(Me.txtConta)
        Me._fmeAux_2.Controls.Add(Me.cmdLocalizarUnidadeConsumdiora)
        Me._fmeAux_2.Controls.Add(Me._lblAux_10)
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(2, 307)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(542, 186)
        Me._fmeAux_2.TabIndex = 47
        Me._fmeAux_2.TabStop = False
        '
        'cmdExcluiUnidadeConsumidora
        '
        Me.cmdExcluiUnidadeConsumidora.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExcluiUnidadeConsumidora.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcluiUnidadeConsumidora.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcluiUnidadeConsumidora.Image = CType(resources.GetObject("cmdExcluiUnidadeConsumidora.Image"), System.Drawing.Image)
        Me.cmdExcluiUnidadeConsumidora.Location = New System.Drawing.Point(282, 9)
        Me.cmdExcluiUnidadeConsumidora.Name = "cmdExcluiUnidadeConsumidora"
        Me.cmdExcluiUnidadeConsumidora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcluiUnidadeConsumidora.Size = New System.Drawing.Size(29, 28)
        Me.cmdExcluiUnidadeConsumidora.TabIndex = 54
        Me.cmdExcluiUnidadeConsumidora.TabStop = False
        Me.cmdExcluiUnidadeConsumidora.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExcluiUnidadeConsumidora.UseVisualStyleBackColor = False
        '
        'txtIdTipoPadraoMedicao
        '
        Me.txtIdTipoPadraoMedicao.AcceptsReturn = True
        Me.txtIdTipoPadraoMedicao.BackColor = System.Drawing.SystemColors.Control
        Me.txtIdTipoPadraoMedicao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdTipoPadraoMedicao.Enabled = False
        Me.txtIdTipoPadraoMedicao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdTipoPadraoMedicao.Location = New System.Drawing.Point(422, 12)
        Me.txtIdTipoPadraoMedicao.MaxLength = 11
        Me.txtIdTipoPadraoMedicao.Name = "txtIdTipoPadraoMedicao"
        Me.txtIdTipoPadraoMedicao.ReadOnly = True
        Me.txtIdTipoPadraoMedicao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdTipoPadraoMedicao.Size = New System.Drawing.Size(93, 21)
        Me.txtIdTipoPadraoMedicao.TabIndex = 56
        Me.txtIdTipoPadraoMedicao.TabStop = False
        Me.txtIdTipoPadraoMedicao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtIdTipoPadraoMedicao.Visible = False
        '
        'txtIdUnidadeConsumidora
        '
        Me.txtIdUnidadeConsumidora.AcceptsReturn = True
        Me.txtIdUnidadeConsumidora.BackColor = System.Drawing.SystemColors.Control
        Me.txtIdUnidadeConsumidora.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdUnidadeConsumidora.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdUnidadeConsumidora.Location = New System.Drawing.Point(324, 12)
        Me.txtIdUnidadeConsumidora.MaxLength = 11
        Me.txtIdUnidadeConsumidora.Name = "txtIdUnidadeConsumidora"
        Me.txtIdUnidadeConsumidora.ReadOnly = True
        Me.txtIdUnidadeConsumidora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdUnidadeConsumidora.Size = New System.Drawing.Size(93, 21)
        Me.txtIdUnidadeConsumidora.TabIndex = 55
        Me.txtIdUnidadeConsumidora.TabStop = False
        Me.txtIdUnidadeConsumidora.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdNovoUnidadeConsumdiora
        '
        Me.cmdNovoUnidadeConsumdiora.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNovoUnidadeConsumdiora.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNovoUnidadeConsumdiora.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNovoUnidadeConsumdiora.Image = CType(resources.GetObject("cmdNovoUnidadeConsumdiora.Image"), System.Drawing.Image)
        Me.cmdNovoUnidadeConsumdiora.Location = New System.Drawing.Point(253, 9)
        Me.cmdNovoUnidadeConsumdiora.Name = "cmdNovoUnidadeConsumdiora"
        Me.cmdNovoUnidadeConsumdiora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNovoUnidadeConsumdiora.Size = New System.Drawing.Size(29, 27)
        Me.cmdNovoUnidadeConsumdiora.TabIndex = 53
        Me.cmdNovoUnidadeConsumdiora.TabStop = False
        Me.cmdNovoUnidadeConsumdiora.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdNovoUnidadeConsumdiora.UseVisualStyleBackColor = False
        '
        'txtNomeUnidadeConsumidora
        '
        Me.txtNomeUnidadeConsumidora.AcceptsReturn = True
        Me.txtNomeUnidadeConsumidora.BackColor = System.Drawing.SystemColors.Control
        Me.txtNomeUnidadeConsumidora.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomeUnidadeConsumidora.ForeColor = System.Drawing.Color.Black
        Me.txtNomeUnidadeConsumidora.Location = New System.Drawing.Point(4, 37)
        Me.txtNomeUnidadeConsumidora.MaxLength = 0
        Me.txtNomeUnidadeConsumidora.Name = "txtNomeUnidadeConsumidora"
        Me.txtNomeUnidadeConsumidora.ReadOnly = True
        Me.txtNomeUnidadeConsumidora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomeUnidadeConsumidora.Size = New System.Drawing.Size(534, 21)
        Me.txtNomeUnidadeConsumidora.TabIndex = 57
        Me.txtNomeUnidadeConsumidora.TabStop = False
        Me.txtNomeUnidadeConsumidora.Tag = "consum"
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Control
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(94, 12)
        Me.txtZona.MaxLength = 0
        Me.txtZona.Name = "txtZona"
        Me.txtZona.ReadOnly = True
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(38, 21)
        Me.txtZona.TabIndex = 49
        Me.txtZona.TabStop = False
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Control
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(134, 12)
        Me.txtLivro.MaxLength = 0
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.ReadOnly = True
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(29, 21)
        Me.txtLivro.TabIndex = 50
        Me.txtLivro.TabStop = False
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Control
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(165, 12)
        Me.txtConta.MaxLength = 0
        Me.txtConta.Name = "txtConta"
        Me.txtConta.ReadOnly = True
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(57, 21)
        Me.txtConta.TabIndex = 51
        Me.txtConta.TabStop = False
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdLocalizarUnidadeConsumdiora
        '
        Me.cmdLocalizarUnidadeConsumdiora.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizarUnidadeConsumdiora.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizarUnidadeConsumdiora.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizarUnidadeConsumdiora.Image = CType(resources.GetObject("cmdLocalizarUnidadeConsumdiora.Image"), System.Drawing.Image)
        Me.cmdLocalizarUnidadeConsumdiora.Location = New System.Drawing.Point(224, 9)
        Me.cmdLocalizarUnidadeConsumdiora.Name = "cmdLocalizarUnidadeConsumdiora"
        Me.cmdLocalizarUnidadeConsumdiora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizarUnidadeConsumdiora.Size = New System.Drawing.Size(29, 27)
        Me.cmdLocalizarUnidadeConsumdiora.TabIndex = 52
        Me.cmdLocalizarUnidadeConsumdiora.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizarUnidadeConsumdiora.UseVisualStyleBackColor = False
        '
        '_lblAux_10
        '
        Me._lblAux_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
        Me._lblAux_10.Location = New System.Drawing.Point(11, 16)
        Me._lblAux_10.Name = "_lblAux_10"
        Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_10.Size = New System.Drawing.Size(76, 13)
        Me._lblAux_10.TabIndex = 48
        Me._lblAux_10.Text = "Identificador:"
        '
        '_lblAux_9
        '
        Me._lblAux_9.AutoSize = True
        Me._lblAux_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
        Me._lblAux_9.Location = New System.Drawing.Point(6, 290)
        Me._lblAux_9.Name = "_lblAux_9"
        Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_9.Size = New System.Drawing.Size(74, 13)
        Me._lblAux_9.TabIndex = 45
        Me._lblAux_9.Text = "Comprimento:"
        '
        '_lblAux_8
        '
        Me._lblAux_8.AutoSize = True
        Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(6, 263)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(37, 13)
        Me._lblAux_8.TabIndex = 43
        Me._lblAux_8.Text = "Bitola:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(6, 58)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(57, 13)
        Me._lblAux_1.TabIndex = 17
        Me._lblAux_1.Text = "Descrição:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(8, 23)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(48, 14)
        Me._lblAux_0.TabIndex = 7
        Me._lblAux_0.Text = "Código:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(6, 86)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(58, 13)
        Me._lblAux_2.TabIndex = 19
        Me._lblAux_2.Text = "Formação:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(6, 115)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(51, 13)
        Me._lblAux_3.TabIndex = 23
        Me._lblAux_3.Text = "Isolação:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(6, 145)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(49, 13)
        Me._lblAux_4.TabIndex = 27
        Me._lblAux_4.Text = "Material:"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(6, 174)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(89, 13)
        Me._lblAux_5.TabIndex = 31
        Me._lblAux_5.Text = "Tensão Isolação:"
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(6, 204)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(67, 13)
        Me._lblAux_6.TabIndex = 35
        Me._lblAux_6.Text = "Proprietário:"
        '
        '_lblAux_7
        '
        Me._lblAux_7.AutoSize = True
        Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
        Me._lblAux_7.Location = New System.Drawing.Point(6, 234)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(52, 13)
        Me._lblAux_7.TabIndex = 39
        Me._lblAux_7.Text = "Situação:"
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Location = New System.Drawing.Point(76, 3)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
        Me.cmdSalvar.TabIndex = 1
        Me.cmdSalvar.Text = "&Salvar"
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(368, 3)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 5
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdLocalizar
        '
        Me.cmdLocalizar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizar.Location = New System.Drawing.Point(222, 3)
        Me.cmdLocalizar.Name = "cmdLocalizar"
        Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizar.Size = New System.Drawing.Size(73, 25)
        Me.cmdLocalizar.TabIndex = 3
        Me.cmdLocalizar.Text = "&Localizar"
        Me.cmdLocalizar.UseVisualStyleBackColor = False
        '
        'cmdExcluir
        '
        Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcluir.Location = New System.Drawing.Point(149, 3)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcluir.Size = New System.Drawing.Size(73, 25)
        Me.cmdExcluir.TabIndex = 2
        Me.cmdExcluir.Text = "&Excluir"
        Me.cmdExcluir.UseVisualStyleBackColor = False
        '
        'cmdNovo
        '
        Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNovo.Location = New System.Drawing.Point(3, 3)
        Me.cmdNovo.Name = "cmdNovo"
        Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNovo.Size = New System.Drawing.Size(73, 25)
        Me.cmdNovo.TabIndex = 0
        Me.cmdNovo.Text = "&Novo"
        Me.cmdNovo.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(295, 3)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
        Me.cmdImprimir.TabIndex = 4
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'lblSituacao
        '
        Me.lblSituacao.BackColor = System.Drawing.Color.Transparent
        Me.lblSituacao.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSituacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSituacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSituacao.ForeColor = System.Drawing.Color.Blue
        Me.lblSituacao.Location = New System.Drawing.Point(3, 524)
        Me.lblSituacao.Name = "lblSituacao"
        Me.lblSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSituacao.Size = New System.Drawing.Size(545, 17)
        Me.lblSituacao.TabIndex = 59
        Me.lblSituacao.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lvwUnidadesConsumidoras
        '
        Me.lvwUnidadesConsumidoras.BackColor = System.Drawing.SystemColors.Window
        Me.lvwUnidadesConsumidoras.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwUnidadesConsumidoras.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwUnidadesConsumidoras.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwUnidadesConsumidoras.FullRowSelect = True
        Me.lvwUnidadesConsumidoras.GridLines = True
        Me.lvwUnidadesConsumidoras.HideSelection = False
        Me.lvwUnidadesConsumidoras.Location = New System.Drawing.Point(4, 66)
        Me.lvwUnidadesConsumidoras.Name = "lvwUnidadesConsumidoras"
        Me.lvwUnidadesConsumidoras.Size = New System.Drawing.Size(534, 106)
        Me.lvwUnidadesConsumidoras.TabIndex = 58
        Me.lvwUnidadesConsumidoras.UseCompatibleStateImageBehavior = False
        Me.lvwUnidadesConsumidoras.View = System.Windows.Forms.View.Details
        '
        'frmCadastroRamal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(553, 552)
        Me.ControlBox = False
        Me.Controls.Add(Me.fmeCadastro)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdLocalizar)
        Me.Controls.Add(Me.cmdExcluir)
        Me.Controls.Add(Me.cmdNovo)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.lblSituacao)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(569, 591)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(569, 591)
        Me.Name = "frmCadastroRamal"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Ramal"
        Me.fmeCadastro.ResumeLayout(False)
        Me.fmeCadastro.PerformLayout()
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_2.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
