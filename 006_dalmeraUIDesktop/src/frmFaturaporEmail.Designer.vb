Partial Class frmFaturaporEmail
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlgeral = New System.Windows.Forms.Panel()
        Me.chkemFaturamento = New System.Windows.Forms.CheckBox()
        Me.chkImprimirFaturaBoleto = New System.Windows.Forms.CheckBox()
        Me.lblerro = New System.Windows.Forms.Label()
        Me.pnlinformacao = New System.Windows.Forms.Panel()
        Me.grbInformacao = New System.Windows.Forms.GroupBox()
        Me.lstinfo = New System.Windows.Forms.ListView()
        Me.cmdfecharinfo = New System.Windows.Forms.Button()
        Me.chkref = New System.Windows.Forms.CheckBox()
        Me.chktodos = New System.Windows.Forms.CheckBox()
        Me.chkZLC = New System.Windows.Forms.CheckBox()
        Me.grbRota = New System.Windows.Forms.GroupBox()
        Me.chktodasrotas = New System.Windows.Forms.CheckBox()
        Me.lsvRotas = New System.Windows.Forms.ListView()
        Me.grbzlc = New System.Windows.Forms.GroupBox()
        Me.cmdLocalizaReimpressao = New System.Windows.Forms.Button()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.lblZlc = New System.Windows.Forms.Label()
        Me.grbRef = New System.Windows.Forms.GroupBox()
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.cmdGerar = New System.Windows.Forms.Button()
        Me.cmdLocalizar = New System.Windows.Forms.Button()
        Me.grbGrupo = New System.Windows.Forms.GroupBox()
        Me.opbGrupoA = New System.Windows.Forms.RadioButton()
        Me.opbGrupoB = New System.Windows.Forms.RadioButton()
        Me.lstMail = New System.Windows.Forms.ListView()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.pnlgeral.SuspendLayout()
        Me.pnlinformacao.SuspendLayout()
        Me.grbInformacao.SuspendLayout()
        Me.grbRota.SuspendLayout()
        Me.grbzlc.SuspendLayout()
        Me.grbRef.SuspendLayout()
        Me.grbGrupo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlgeral
        '
        Me.pnlgeral.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlgeral.Controls.Add(Me.chkemFaturamento)
        Me.pnlgeral.Controls.Add(Me.chkImprimirFaturaBoleto)
        Me.pnlgeral.Controls.Add(Me.lblerro)
        Me.pnlgeral.Controls.Add(Me.pnlinformacao)
        Me.pnlgeral.Controls.Add(Me.chkref)
        Me.pnlgeral.Controls.Add(Me.chktodos)
        Me.pnlgeral.Controls.Add(Me.chkZLC)
        Me.pnlgeral.Controls.Add(Me.grbRota)
        Me.pnlgeral.Controls.Add(Me.grbzlc)
        Me.pnlgeral.Controls.Add(Me.grbRef)
        Me.pnlgeral.Controls.Add(Me.cmdGerar)
        Me.pnlgeral.Controls.Add(Me.cmdLocalizar)
        Me.pnlgeral.Controls.Add(Me.grbGrupo)
        Me.pnlgeral.Controls.Add(Me.lstMail)
        Me.pnlgeral.Controls.Add(Me.ProgressBar)
        Me.pnlgeral.Controls.Add(Me.lblPerc)
        Me.pnlgeral.Controls.Add(Me.lblInfo)
        Me.pnlgeral.Controls.Add(Me.cmdFechar)
        Me.pnlgeral.Location = New System.Drawing.Point(5, 2)
        Me.pnlgeral.Name = "pnlgeral"
        Me.pnlgeral.Size = New System.Drawing.Size(901, 483)
        Me.pnlgeral.TabIndex = 0
        '
        'chkemFaturamento
        '
        Me.chkemFaturamento.AutoSize = True
        Me.chkemFaturamento.Checked = True
        Me.chkemFaturamento.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkemFaturamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkemFaturamento.Location = New System.Drawing.Point(323, 110)
        Me.chkemFaturamento.Name = "chkemFaturamento"
        Me.chkemFaturamento.Size = New System.Drawing.Size(117, 17)
        Me.chkemFaturamento.TabIndex = 77
        Me.chkemFaturamento.Text = "Em Faturamento"
        Me.chkemFaturamento.UseVisualStyleBackColor = True
        '
        'chkImprimirFaturaBoleto
        '
        Me.chkImprimirFaturaBoleto.AutoSize = True
        Me.chkImprimirFaturaBoleto.Checked = True
        Me.chkImprimirFaturaBoleto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkImprimirFaturaBoleto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkImprimirFaturaBoleto.Location = New System.Drawing.Point(324, 87)
        Me.chkImprimirFaturaBoleto.Name = "chkImprimirFaturaBoleto"
        Me.chkImprimirFaturaBoleto.Size = New System.Drawing.Size(182, 17)
        Me.chkImprimirFaturaBoleto.TabIndex = 76
        Me.chkImprimirFaturaBoleto.Text = "Imprimir Faturas com Boleto"
        Me.chkImprimirFaturaBoleto.UseVisualStyleBackColor = True
        '
        'lblerro
        '
        Me.lblerro.AutoSize = True
        Me.lblerro.Location = New System.Drawing.Point(854, 91)
        Me.lblerro.Name = "lblerro"
        Me.lblerro.Size = New System.Drawing.Size(39, 13)
        Me.lblerro.TabIndex = 75
        Me.lblerro.Text = "Label1"
        Me.lblerro.Visible = False
        '
        'pnlinformacao
        '
        Me.pnlinformacao.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.pnlinformacao.Controls.Add(Me.grbInformacao)
        Me.pnlinformacao.Location = New System.Drawing.Point(183, 130)
        Me.pnlinformacao.Name = "pnlinformacao"
        Me.pnlinformacao.Size = New System.Drawing.Size(641, 268)
        Me.pnlinformacao.TabIndex = 74
        '
        'grbInformacao
        '
        Me.grbInformacao.Controls.Add(Me.lstinfo)
        Me.grbInformacao.Controls.Add(Me.cmdfecharinfo)
        Me.grbInformacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbInformacao.Location = New System.Drawing.Point(3, 6)
        Me.grbInformacao.Name = "grbInformacao"
        Me.grbInformacao.Size = New System.Drawing.Size(621, 249)
        Me.grbInformacao.TabIndex = 0
        Me.grbInformacao.TabStop = False
        Me.grbInformacao.Text = "Informação"
        '
        'lstinfo
        '
        Me.lstinfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstinfo.FullRowSelect = True
        Me.lstinfo.HideSelection = False
        Me.lstinfo.Location = New System.Drawing.Point(14, 18)
        Me.lstinfo.Name = "lstinfo"
        Me.lstinfo.Size = New System.Drawing.Size(597, 199)
        Me.lstinfo.TabIndex = 2
        Me.lstinfo.UseCompatibleStateImageBehavior = False
        Me.lstinfo.View = System.Windows.Forms.View.Details
        '
        'cmdfecharinfo
        '
        Me.cmdfecharinfo.Location = New System.Drawing.Point(546, 217)
        Me.cmdfecharinfo.Name = "cmdfecharinfo"
        Me.cmdfecharinfo.Size = New System.Drawing.Size(67, 25)
        Me.cmdfecharinfo.TabIndex = 1
        Me.cmdfecharinfo.Text = "Fechar"
        Me.cmdfecharinfo.UseVisualStyleBackColor = True
        '
        'chkref
        '
        Me.chkref.AutoSize = True
        Me.chkref.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkref.Location = New System.Drawing.Point(161, 8)
        Me.chkref.Name = "chkref"
        Me.chkref.Size = New System.Drawing.Size(88, 17)
        Me.chkref.TabIndex = 73
        Me.chkref.Text = "Referência"
        Me.chkref.UseVisualStyleBackColor = True
        '
        'chktodos
        '
        Me.chktodos.AutoSize = True
        Me.chktodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chktodos.Location = New System.Drawing.Point(150, 157)
        Me.chktodos.Name = "chktodos"
        Me.chktodos.Size = New System.Drawing.Size(162, 17)
        Me.chktodos.TabIndex = 72
        Me.chktodos.Text = "Todas as Identificações"
        Me.chktodos.UseVisualStyleBackColor = True
        '
        'chkZLC
        '
        Me.chkZLC.AutoSize = True
        Me.chkZLC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkZLC.Location = New System.Drawing.Point(330, 13)
        Me.chkZLC.Name = "chkZLC"
        Me.chkZLC.Size = New System.Drawing.Size(71, 17)
        Me.chkZLC.TabIndex = 71
        Me.chkZLC.Text = "por ZLC"
        Me.chkZLC.UseVisualStyleBackColor = True
        '
        'grbRota
        '
        Me.grbRota.Controls.Add(Me.chktodasrotas)
        Me.grbRota.Controls.Add(Me.lsvRotas)
        Me.grbRota.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbRota.Location = New System.Drawing.Point(11, 11)
        Me.grbRota.Name = "grbRota"
        Me.grbRota.Size = New System.Drawing.Size(135, 387)
        Me.grbRota.TabIndex = 70
        Me.grbRota.TabStop = False
        Me.grbRota.Text = "Rota"
        '
        'chktodasrotas
        '
        Me.chktodasrotas.AutoSize = True
        Me.chktodasrotas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chktodasrotas.Location = New System.Drawing.Point(15, 17)
        Me.chktodasrotas.Name = "chktodasrotas"
        Me.chktodasrotas.Size = New System.Drawing.Size(110, 17)
        Me.chktodasrotas.TabIndex = 73
        Me.chktodasrotas.Text = "Todas as rotas"
        Me.chktodasrotas.UseVisualStyleBackColor = True
        '
        'lsvRotas
        '
        Me.lsvRotas.BackColor = System.Drawing.SystemColors.Window
        Me.lsvRotas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lsvRotas.CheckBoxes = True
        Me.lsvRotas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsvRotas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsvRotas.FullRowSelect = True
        Me.lsvRotas.GridLines = True
        Me.lsvRotas.HideSelection = False
        Me.lsvRotas.LabelWrap = False
        Me.lsvRotas.Location = New System.Drawing.Point(15, 33)
        Me.lsvRotas.Name = "lsvRotas"
        Me.lsvRotas.Size = New System.Drawing.Size(109, 348)
        Me.lsvRotas.TabIndex = 70
        Me.lsvRotas.UseCompatibleStateImageBehavior = False
        Me.lsvRotas.View = System.Windows.Forms.View.Details
        '
        'grbzlc
        '
        Me.grbzlc.Controls.Add(Me.cmdLocalizaReimpressao)
        Me.grbzlc.Controls.Add(Me.txtZona)
        Me.grbzlc.Controls.Add(Me.txtLivro)
        Me.grbzlc.Controls.Add(Me.txtConta)
        Me.grbzlc.Controls.Add(Me.lblZlc)
        Me.grbzlc.Location = New System.Drawing.Point(324, 22)
        Me.grbzlc.Name = "grbzlc"
        Me.grbzlc.Size = New System.Drawing.Size(233, 46)
        Me.grbzlc.TabIndex = 67
        Me.grbzlc.TabStop = False
        '
        'cmdLocalizaReimpressao
        '
        Me.cmdLocalizaReimpressao.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizaReimpressao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizaReimpressao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizaReimpressao.Location = New System.Drawing.Point(202, 15)
        Me.cmdLocalizaReimpressao.Name = "cmdLocalizaReimpressao"
        Me.cmdLocalizaReimpressao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizaReimpressao.Size = New System.Drawing.Size(25, 20)
        Me.cmdLocalizaReimpressao.TabIndex = 71
        Me.cmdLocalizaReimpressao.Text = "..."
        Me.cmdLocalizaReimpressao.UseVisualStyleBackColor = False
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(60, 15)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(38, 20)
        Me.txtZona.TabIndex = 68
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(104, 15)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(29, 20)
        Me.txtLivro.TabIndex = 69
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(139, 15)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(57, 20)
        Me.txtConta.TabIndex = 70
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblZlc
        '
        Me.lblZlc.BackColor = System.Drawing.SystemColors.Control
        Me.lblZlc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblZlc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZlc.Location = New System.Drawing.Point(13, 15)
        Me.lblZlc.Name = "lblZlc"
        Me.lblZlc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZlc.Size = New System.Drawing.Size(41, 18)
        Me.lblZlc.TabIndex = 67
        Me.lblZlc.Text = "Z.L.C:"
        '
        'grbRef
        '
        Me.grbRef.Controls.Add(Me.dtpMesAno)
        Me.grbRef.Controls.Add(Me.lblMesAno)
        Me.grbRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbRef.Location = New System.Drawing.Point(152, 9)
        Me.grbRef.Name = "grbRef"
        Me.grbRef.Size = New System.Drawing.Size(160, 59)
        Me.grbRef.TabIndex = 61
        Me.grbRef.TabStop = False
        '
        'dtpMesAno
        '
        Me.dtpMesAno.CustomFormat = "MM/yyyy"
        Me.dtpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMesAno.Location = New System.Drawing.Point(65, 19)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(76, 21)
        Me.dtpMesAno.TabIndex = 59
        '
        'lblMesAno
        '
        Me.lblMesAno.AutoSize = True
        Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMesAno.Location = New System.Drawing.Point(6, 22)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMesAno.Size = New System.Drawing.Size(62, 13)
        Me.lblMesAno.TabIndex = 58
        Me.lblMesAno.Text = "Mês/Ano:"
        '
        'cmdGerar
        '
        Me.cmdGerar.Location = New System.Drawing.Point(797, 54)
        Me.cmdGerar.Name = "cmdGerar"
        Me.cmdGerar.Size = New System.Drawing.Size(96, 25)
        Me.cmdGerar.TabIndex = 60
        Me.cmdGerar.Text = "Gerar"
        Me.cmdGerar.UseVisualStyleBackColor = True
        '
        'cmdLocalizar
        '
        Me.cmdLocalizar.Location = New System.Drawing.Point(797, 22)
        Me.cmdLocalizar.Name = "cmdLocalizar"
        Me.cmdLocalizar.Size = New System.Drawing.Size(97, 26)
        Me.cmdLocalizar.TabIndex = 59
        Me.cmdLocalizar.Text = "Localizar"
        Me.cmdLocalizar.UseVisualStyleBackColor = True
        '
        'grbGrupo
        '
        Me.grbGrupo.BackColor = System.Drawing.SystemColors.Control
        Me.grbGrupo.Controls.Add(Me.opbGrupoA)
        Me.grbGrupo.Controls.Add(Me.opbGrupoB)
        Me.grbGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbGrupo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grbGrupo.Location = New System.Drawing.Point(152, 71)
        Me.grbGrupo.Name = "grbGrupo"
        Me.grbGrupo.Padding = New System.Windows.Forms.Padding(0)
        Me.grbGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grbGrupo.Size = New System.Drawing.Size(161, 80)
        Me.grbGrupo.TabIndex = 56
        Me.grbGrupo.TabStop = False
        Me.grbGrupo.Text = "Grupo"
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
        Me.opbGrupoA.Size = New System.Drawing.Size(142, 21)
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
        Me.opbGrupoB.Size = New System.Drawing.Size(146, 22)
        Me.opbGrupoB.TabIndex = 2
        Me.opbGrupoB.TabStop = True
        Me.opbGrupoB.Text = "Grupo B"
        Me.opbGrupoB.UseVisualStyleBackColor = False
        '
        'lstMail
        '
        Me.lstMail.BackColor = System.Drawing.SystemColors.Window
        Me.lstMail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstMail.CheckBoxes = True
        Me.lstMail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstMail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstMail.FullRowSelect = True
        Me.lstMail.HideSelection = False
        Me.lstMail.LabelWrap = False
        Me.lstMail.Location = New System.Drawing.Point(150, 180)
        Me.lstMail.Name = "lstMail"
        Me.lstMail.Size = New System.Drawing.Size(743, 223)
        Me.lstMail.TabIndex = 52
        Me.lstMail.UseCompatibleStateImageBehavior = False
        Me.lstMail.View = System.Windows.Forms.View.Details
        '
        'ProgressBar
        '
        Me.ProgressBar.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ProgressBar.Location = New System.Drawing.Point(13, 428)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(830, 17)
        Me.ProgressBar.TabIndex = 50
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(845, 428)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(45, 17)
        Me.lblPerc.TabIndex = 51
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(13, 405)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(877, 20)
        Me.lblInfo.TabIndex = 49
        '
        'cmdFechar
        '
        Me.cmdFechar.Location = New System.Drawing.Point(801, 451)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.Size = New System.Drawing.Size(89, 26)
        Me.cmdFechar.TabIndex = 0
        Me.cmdFechar.Text = "Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = True
        '
        'frmFaturaporEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(911, 492)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlgeral)
        Me.Name = "frmFaturaporEmail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fatura por E-mail"
        Me.pnlgeral.ResumeLayout(False)
        Me.pnlgeral.PerformLayout()
        Me.pnlinformacao.ResumeLayout(False)
        Me.grbInformacao.ResumeLayout(False)
        Me.grbRota.ResumeLayout(False)
        Me.grbRota.PerformLayout()
        Me.grbzlc.ResumeLayout(False)
        Me.grbzlc.PerformLayout()
        Me.grbRef.ResumeLayout(False)
        Me.grbRef.PerformLayout()
        Me.grbGrupo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlgeral As System.Windows.Forms.Panel
    Friend WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lstMail As System.Windows.Forms.ListView
    Friend WithEvents grbRef As System.Windows.Forms.GroupBox
    Public WithEvents lblMesAno As System.Windows.Forms.Label
    Friend WithEvents cmdGerar As System.Windows.Forms.Button
    Friend WithEvents cmdLocalizar As System.Windows.Forms.Button
    Public WithEvents grbGrupo As System.Windows.Forms.GroupBox
    Public WithEvents opbGrupoA As System.Windows.Forms.RadioButton
End Class
