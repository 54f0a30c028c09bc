Partial Class frmCadastroConvenios
    Inherits System.Windows.Forms.Form

#Region "Código gerado pelo Windows Form Designer"
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroConvenios))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdLoccredNassoc = New System.Windows.Forms.Button()
        Me.cmdLoccredArrec = New System.Windows.Forms.Button()
        Me.cmdLoccredAssoc = New System.Windows.Forms.Button()
        Me.cmdLocDebArrec = New System.Windows.Forms.Button()
        Me.cmdLocDebFat = New System.Windows.Forms.Button()
        Me.Frame7 = New System.Windows.Forms.GroupBox()
        Me.optPorDescricao = New System.Windows.Forms.RadioButton()
        Me.optPorCodigo = New System.Windows.Forms.RadioButton()
        Me.cmdSair = New System.Windows.Forms.Button()
        Me.Frame1 = New System.Windows.Forms.Panel()
        Me.Frame2 = New System.Windows.Forms.Panel()
        Me.Frame3 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtDebFat = New System.Windows.Forms.TextBox()
        Me.cmdLimparDebFat = New System.Windows.Forms.Button()
        Me.txtDebArrec = New System.Windows.Forms.TextBox()
        Me.cmdLimparDebArrec = New System.Windows.Forms.Button()
        Me.mskCDFaturamento = New System.Windows.Forms.MaskedTextBox()
        Me.mskCDArrecadacao = New System.Windows.Forms.MaskedTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtCredAssoc = New System.Windows.Forms.TextBox()
        Me.cmdLimparCredAssoc = New System.Windows.Forms.Button()
        Me.txtCredArrec = New System.Windows.Forms.TextBox()
        Me.cmdLimparCredArrec = New System.Windows.Forms.Button()
        Me.txtCredNAssoc = New System.Windows.Forms.TextBox()
        Me.cmdLimparCredNassoc = New System.Windows.Forms.Button()
        Me.mskCCArrecadacao = New System.Windows.Forms.MaskedTextBox()
        Me.mskCCNaoAssociado = New System.Windows.Forms.MaskedTextBox()
        Me.mskCCAssociado = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.txtDataNova = New System.Windows.Forms.TextBox()
        Me.chkIcms = New System.Windows.Forms.CheckBox()
        Me.labelDescricao = New System.Windows.Forms.Label()
        Me.labelCodigo = New System.Windows.Forms.Label()
        Me.labelValor = New System.Windows.Forms.Label()
        Me.labelDataNova = New System.Windows.Forms.Label()
        Me.Frame5 = New System.Windows.Forms.GroupBox()
        Me.OpDevolucoes = New System.Windows.Forms.RadioButton()
        Me.OpDiversos = New System.Windows.Forms.RadioButton()
        Me.OpTaxa = New System.Windows.Forms.RadioButton()
        Me.OpConvenio = New System.Windows.Forms.RadioButton()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.cmdExcluir = New System.Windows.Forms.Button()
        Me.cmdEditar = New System.Windows.Forms.Button()
        Me.Frame6 = New System.Windows.Forms.GroupBox()
        Me.lvwConvenios = New System.Windows.Forms.ListView()
        Me.cmdNovo = New System.Windows.Forms.Button()
        Me.labelDependencias = New System.Windows.Forms.Label()
        Me.Frame7.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdLoccredNassoc
        '
        Me.cmdLoccredNassoc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoccredNassoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoccredNassoc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoccredNassoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoccredNassoc.Image = CType(resources.GetObject("cmdLoccredNassoc.Image"), System.Drawing.Image)
        Me.cmdLoccredNassoc.Location = New System.Drawing.Point(136, 64)
        Me.cmdLoccredNassoc.Name = "cmdLoccredNassoc"
        Me.cmdLoccredNassoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoccredNassoc.Size = New System.Drawing.Size(26, 25)
        Me.cmdLoccredNassoc.TabIndex = 335
        Me.cmdLoccredNassoc.TabStop = False
        Me.cmdLoccredNassoc.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdLoccredNassoc, " Pesquisa agrupamento")
        Me.cmdLoccredNassoc.UseVisualStyleBackColor = False
        '
        'cmdLoccredArrec
        '
        Me.cmdLoccredArrec.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoccredArrec.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoccredArrec.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoccredArrec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoccredArrec.Image = CType(resources.GetObject("cmdLoccredArrec.Image"), System.Drawing.Image)
        Me.cmdLoccredArrec.Location = New System.Drawing.Point(136, 37)
        Me.cmdLoccredArrec.Name = "cmdLoccredArrec"
        Me.cmdLoccredArrec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoccredArrec.Size = New System.Drawing.Size(26, 25)
        Me.cmdLoccredArrec.TabIndex = 331
        Me.cmdLoccredArrec.TabStop = False
        Me.cmdLoccredArrec.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdLoccredArrec, " Pesquisa agrupamento")
        Me.cmdLoccredArrec.UseVisualStyleBackColor = False
        '
        'cmdLoccredAssoc
        '
        Me.cmdLoccredAssoc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoccredAssoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoccredAssoc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoccredAssoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoccredAssoc.Image = CType(resources.GetObject("cmdLoccredAssoc.Image"), System.Drawing.Image)
        Me.cmdLoccredAssoc.Location = New System.Drawing.Point(136, 10)
        Me.cmdLoccredAssoc.Name = "cmdLoccredAssoc"
        Me.cmdLoccredAssoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoccredAssoc.Size = New System.Drawing.Size(26, 25)
        Me.cmdLoccredAssoc.TabIndex = 327
        Me.cmdLoccredAssoc.TabStop = False
        Me.cmdLoccredAssoc.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdLoccredAssoc, " Pesquisa agrupamento")
        Me.cmdLoccredAssoc.UseVisualStyleBackColor = False
        '
        'cmdLocDebArrec
        '
        Me.cmdLocDebArrec.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocDebArrec.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocDebArrec.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLocDebArrec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocDebArrec.Image = CType(resources.GetObject("cmdLocDebArrec.Image"), System.Drawing.Image)
        Me.cmdLocDebArrec.Location = New System.Drawing.Point(136, 14)
        Me.cmdLocDebArrec.Name = "cmdLocDebArrec"
        Me.cmdLocDebArrec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocDebArrec.Size = New System.Drawing.Size(26, 25)
        Me.cmdLocDebArrec.TabIndex = 339
        Me.cmdLocDebArrec.TabStop = False
        Me.cmdLocDebArrec.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdLocDebArrec, " Pesquisa agrupamento")
        Me.cmdLocDebArrec.UseVisualStyleBackColor = False
        '
        'cmdLocDebFat
        '
        Me.cmdLocDebFat.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocDebFat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocDebFat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLocDebFat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocDebFat.Image = CType(resources.GetObject("cmdLocDebFat.Image"), System.Drawing.Image)
        Me.cmdLocDebFat.Location = New System.Drawing.Point(136, 41)
        Me.cmdLocDebFat.Name = "cmdLocDebFat"
        Me.cmdLocDebFat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocDebFat.Size = New System.Drawing.Size(26, 25)
        Me.cmdLocDebFat.TabIndex = 343
        Me.cmdLocDebFat.TabStop = False
        Me.cmdLocDebFat.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdLocDebFat, " Pesquisa agrupamento")
        Me.cmdLocDebFat.UseVisualStyleBackColor = False
        '
        'Frame7
        '
        Me.Frame7.BackColor = System.Drawing.SystemColors.Control
        Me.Frame7.Controls.Add(Me.optPorDescricao)
        Me.Frame7.Controls.Add(Me.optPorCodigo)
        Me.Frame7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame7.Location = New System.Drawing.Point(352, 8)
        Me.Frame7.Name = "Frame7"
        Me.Frame7.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame7.Size = New System.Drawing.Size(161, 41)
        Me.Frame7.TabIndex = 26
        Me.Frame7.TabStop = False
        Me.Frame7.Text = "Ordenar por"
        '
        'optPorDescricao
        '
        Me.optPorDescricao.BackColor = System.Drawing.SystemColors.Control
        Me.optPorDescricao.Checked = True
        Me.optPorDescricao.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPorDescricao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPorDescricao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPorDescricao.Location = New System.Drawing.Point(80, 16)
        Me.optPorDescricao.Name = "optPorDescricao"
        Me.optPorDescricao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPorDescricao.Size = New System.Drawing.Size(73, 17)
        Me.optPorDescricao.TabIndex = 28
        Me.optPorDescricao.TabStop = True
        Me.optPorDescricao.Text = "Descrição"
        Me.optPorDescricao.UseVisualStyleBackColor = False
        '
        'optPorCodigo
        '
        Me.optPorCodigo.BackColor = System.Drawing.SystemColors.Control
        Me.optPorCodigo.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPorCodigo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPorCodigo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPorCodigo.Location = New System.Drawing.Point(16, 16)
        Me.optPorCodigo.Name = "optPorCodigo"
        Me.optPorCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPorCodigo.Size = New System.Drawing.Size(58, 17)
        Me.optPorCodigo.TabIndex = 27
        Me.optPorCodigo.TabStop = True
        Me.optPorCodigo.Text = "Código"
        Me.optPorCodigo.UseVisualStyleBackColor = False
        '
        'cmdSair
        '
        Me.cmdSair.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSair.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSair.Location = New System.Drawing.Point(428, 352)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSair.Size = New System.Drawing.Size(81, 25)
        Me.cmdSair.TabIndex = 7
        Me.cmdSair.Text = "Sair"
        Me.cmdSair.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.White
        Me.Frame1.Controls.Add(Me.Frame2)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.Enabled = False
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(16, 82)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(489, 308)
        Me.Frame1.TabIndex = 16
        Me.Frame1.Visible = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Frame2.Controls.Add(Me.Frame3)
        Me.Frame2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(3, 1)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(483, 304)
        Me.Frame2.TabIndex = 17
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.GroupBox2)
        Me.Frame3.Controls.Add(Me.GroupBox1)
        Me.Frame3.Controls.Add(Me.cmdCancelar)
        Me.Frame3.Controls.Add(Me.cmdSalvar)
        Me.Frame3.Controls.Add(Me.txtCodigo)
        Me.Frame3.Controls.Add(Me.txtDescricao)
        Me.Frame3.Controls.Add(Me.txtValor)
        Me.Frame3.Controls.Add(Me.txtDataNova)
        Me.Frame3.Controls.Add(Me.chkIcms)
        Me.Frame3.Controls.Add(Me.labelDescricao)
        Me.Frame3.Controls.Add(Me.labelCodigo)
        Me.Frame3.Controls.Add(Me.labelValor)
        Me.Frame3.Controls.Add(Me.labelDataNova)
        Me.Frame3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(10, 7)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(462, 289)
        Me.Frame3.TabIndex = 18
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtDebFat)
        Me.GroupBox2.Controls.Add(Me.cmdLimparDebFat)
        Me.GroupBox2.Controls.Add(Me.cmdLocDebFat)
        Me.GroupBox2.Controls.Add(Me.txtDebArrec)
        Me.GroupBox2.Controls.Add(Me.cmdLimparDebArrec)
        Me.GroupBox2.Controls.Add(Me.cmdLocDebArrec)
        Me.GroupBox2.Controls.Add(Me.mskCDFaturamento)
        Me.GroupBox2.Controls.Add(Me.mskCDArrecadacao)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 180)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(440, 73)
        Me.GroupBox2.TabIndex = 24
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Conta Débito"
        '
        'txtDebFat
        '
        Me.txtDebFat.AcceptsReturn = True
        Me.txtDebFat.BackColor = System.Drawing.SystemColors.Window
        Me.txtDebFat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDebFat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDebFat.Location = New System.Drawing.Point(86, 43)
        Me.txtDebFat.MaxLength = 15
        Me.txtDebFat.Name = "txtDebFat"
        Me.txtDebFat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDebFat.Size = New System.Drawing.Size(48, 21)
        Me.txtDebFat.TabIndex = 342
        '
        'cmdLimparDebFat
        '
        Me.cmdLimparDebFat.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLimparDebFat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLimparDebFat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimparDebFat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLimparDebFat.Image = CType(resources.GetObject("cmdLimparDebFat.Image"), System.Drawing.Image)
        Me.cmdLimparDebFat.Location = New System.Drawing.Point(163, 41)
        Me.cmdLimparDebFat.Name = "cmdLimparDebFat"
        Me.cmdLimparDebFat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLimparDebFat.Size = New System.Drawing.Size(26, 25)
        Me.cmdLimparDebFat.TabIndex = 344
        Me.cmdLimparDebFat.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLimparDebFat.UseVisualStyleBackColor = False
        '
        'txtDebArrec
        '
        Me.txtDebArrec.AcceptsReturn = True
        Me.txtDebArrec.BackColor = System.Drawing.SystemColors.Window
        Me.txtDebArrec.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDebArrec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDebArrec.Location = New System.Drawing.Point(86, 17)
        Me.txtDebArrec.MaxLength = 15
        Me.txtDebArrec.Name = "txtDebArrec"
        Me.txtDebArrec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDebArrec.Size = New System.Drawing.Size(48, 21)
        Me.txtDebArrec.TabIndex = 338
        '
        'cmdLimparDebArrec
        '
        Me.cmdLimparDebArrec.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLimparDebArrec.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLimparDebArrec.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimparDebArrec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLimparDebArrec.Image = CType(resources.GetObject("cmdLimparDebArrec.Image"), System.Drawing.Image)
        Me.cmdLimparDebArrec.Location = New System.Drawing.Point(163, 14)
        Me.cmdLimparDebArrec.Name = "cmdLimparDebArrec"
        Me.cmdLimparDebArrec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLimparDebArrec.Size = New System.Drawing.Size(26, 25)
        Me.cmdLimparDebArrec.TabIndex = 340
        Me.cmdLimparDebArrec.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLimparDebArrec.UseVisualStyleBackColor = False
        '
        'mskCDFaturamento
        '
        Me.mskCDFaturamento.Location = New System.Drawing.Point(197, 41)
        Me.mskCDFaturamento.Name = "mskCDFaturamento"
        Me.mskCDFaturamento.Size = New System.Drawing.Size(225, 21)
        Me.mskCDFaturamento.TabIndex = 345
        '
        'mskCDArrecadacao
        '
        Me.mskCDArrecadacao.Enabled = False
        Me.mskCDArrecadacao.Location = New System.Drawing.Point(197, 14)
        Me.mskCDArrecadacao.Name = "mskCDArrecadacao"
        Me.mskCDArrecadacao.Size = New System.Drawing.Size(225, 21)
        Me.mskCDArrecadacao.TabIndex = 341
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(6, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Faturamento:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(6, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(72, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Arrecadação:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCredAssoc)
        Me.GroupBox1.Controls.Add(Me.cmdLimparCredAssoc)
        Me.GroupBox1.Controls.Add(Me.cmdLoccredAssoc)
        Me.GroupBox1.Controls.Add(Me.txtCredArrec)
        Me.GroupBox1.Controls.Add(Me.cmdLimparCredArrec)
        Me.GroupBox1.Controls.Add(Me.cmdLoccredArrec)
        Me.GroupBox1.Controls.Add(Me.txtCredNAssoc)
        Me.GroupBox1.Controls.Add(Me.cmdLimparCredNassoc)
        Me.GroupBox1.Controls.Add(Me.cmdLoccredNassoc)
        Me.GroupBox1.Controls.Add(Me.mskCCArrecadacao)
        Me.GroupBox1.Controls.Add(Me.mskCCNaoAssociado)
        Me.GroupBox1.Controls.Add(Me.mskCCAssociado)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 85)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 94)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Conta Crédito"
        '
        'txtCredAssoc
        '
        Me.txtCredAssoc.AcceptsReturn = True
        Me.txtCredAssoc.BackColor = System.Drawing.SystemColors.Window
        Me.txtCredAssoc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCredAssoc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCredAssoc.Location = New System.Drawing.Point(86, 13)
        Me.txtCredAssoc.MaxLength = 15
        Me.txtCredAssoc.Name = "txtCredAssoc"
        Me.txtCredAssoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCredAssoc.Size = New System.Drawing.Size(48, 21)
        Me.txtCredAssoc.TabIndex = 326
        '
        'cmdLimparCredAssoc
        '
        Me.cmdLimparCredAssoc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLimparCredAssoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLimparCredAssoc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimparCredAssoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLimparCredAssoc.Image = My.Resources.Resources.remove_min
        Me.cmdLimparCredAssoc.Location = New System.Drawing.Point(163, 10)
        Me.cmdLimparCredAssoc.Name = "cmdLimparCredAssoc"
        Me.cmdLimparCredAssoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLimparCredAssoc.Size = New System.Drawing.Size(26, 25)
        Me.cmdLimparCredAssoc.TabIndex = 328
        Me.cmdLimparCredAssoc.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLimparCredAssoc.UseVisualStyleBackColor = False
        '
        'txtCredArrec
        '
        Me.txtCredArrec.AcceptsReturn = True
        Me.txtCredArrec.BackColor = System.Drawing.SystemColors.Window
        Me.txtCredArrec.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCredArrec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCredArrec.Location = New System.Drawing.Point(86, 40)
        Me.txtCredArrec.MaxLength = 15
        Me.txtCredArrec.Name = "txtCredArrec"
        Me.txtCredArrec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCredArrec.Size = New System.Drawing.Size(48, 21)
        Me.txtCredArrec.TabIndex = 330
        '
        'cmdLimparCredArrec
        '
        Me.cmdLimparCredArrec.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLimparCredArrec.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLimparCredArrec.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimparCredArrec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLimparCredArrec.Image = CType(resources.GetObject("cmdLimparCredArrec.Image"), System.Drawing.Image)
        Me.cmdLimparCredArrec.Location = New System.Drawing.Point(163, 37)
        Me.cmdLimparCredArrec.Name = "cmdLimparCredArrec"
        Me.cmdLimparCredArrec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLimparCredArrec.Size = New System.Drawing.Size(26, 25)
        Me.cmdLimparCredArrec.TabIndex = 332
        Me.cmdLimparCredArrec.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLimparCredArrec.UseVisualStyleBackColor = False
        '
        'txtCredNAssoc
        '
        Me.txtCredNAssoc.AcceptsReturn = True
        Me.txtCredNAssoc.BackColor = System.Drawing.SystemColors.Window
        Me.txtCredNAssoc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCredNAssoc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCredNAssoc.Location = New System.Drawing.Point(86, 67)
        Me.txtCredNAssoc.MaxLength = 15
        Me.txtCredNAssoc.Name = "txtCredNAssoc"
        Me.txtCredNAssoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCredNAssoc.Size = New System.Drawing.Size(48, 21)
        Me.txtCredNAssoc.TabIndex = 334
        '
        'cmdLimparCredNassoc
        '
        Me.cmdLimparCredNassoc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLimparCredNassoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLimparCredNassoc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimparCredNassoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLimparCredNassoc.Image = CType(resources.GetObject("cmdLimparCredNassoc.Image"), System.Drawing.Image)
        Me.cmdLimparCredNassoc.Location = New System.Drawing.Point(163, 64)
        Me.cmdLimparCredNassoc.Name = "cmdLimparCredNassoc"
        Me.cmdLimparCredNassoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLimparCredNassoc.Size = New System.Drawing.Size(26, 25)
        Me.cmdLimparCredNassoc.TabIndex = 336
        Me.cmdLimparCredNassoc.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLimparCredNassoc.UseVisualStyleBackColor = False
        '
        'mskCCArrecadacao
        '
        Me.mskCCArrecadacao.Enabled = False
        Me.mskCCArrecadacao.Location = New System.Drawing.Point(195, 41)
        Me.mskCCArrecadacao.Name = "mskCCArrecadacao"
        Me.mskCCArrecadacao.Size = New System.Drawing.Size(227, 21)
        Me.mskCCArrecadacao.TabIndex = 333
        '
        'mskCCNaoAssociado
        '
        Me.mskCCNaoAssociado.Enabled = False
        Me.mskCCNaoAssociado.Location = New System.Drawing.Point(195, 67)
        Me.mskCCNaoAssociado.Name = "mskCCNaoAssociado"
        Me.mskCCNaoAssociado.Size = New System.Drawing.Size(227, 21)
        Me.mskCCNaoAssociado.TabIndex = 337
        '
        'mskCCAssociado
        '
        Me.mskCCAssociado.Enabled = False
        Me.mskCCAssociado.Location = New System.Drawing.Point(195, 14)
        Me.mskCCAssociado.Name = "mskCCAssociado"
        Me.mskCCAssociado.Size = New System.Drawing.Size(227, 21)
        Me.mskCCAssociado.TabIndex = 329
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(5, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Arrecadação:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(6, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Não Associado:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Associado:"
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancelar.Location = New System.Drawing.Point(368, 255)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelar.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancelar.TabIndex = 14
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Location = New System.Drawing.Point(288, 255)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(81, 25)
        Me.cmdSalvar.TabIndex = 13
        Me.cmdSalvar.Text = "Salvar"
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'txtCodigo
        '
        Me.txtCodigo.AcceptsReturn = True
        Me.txtCodigo.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigo.Enabled = False
        Me.txtCodigo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigo.Location = New System.Drawing.Point(72, 8)
        Me.txtCodigo.MaxLength = 10
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigo.Size = New System.Drawing.Size(73, 21)
        Me.txtCodigo.TabIndex = 8
        Me.txtCodigo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDescricao
        '
        Me.txtDescricao.AcceptsReturn = True
        Me.txtDescricao.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescricao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescricao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescricao.Location = New System.Drawing.Point(72, 32)
        Me.txtDescricao.MaxLength = 180
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescricao.Size = New System.Drawing.Size(377, 21)
        Me.txtDescricao.TabIndex = 10
        '
        'txtValor
        '
        Me.txtValor.AcceptsReturn = True
        Me.txtValor.BackColor = System.Drawing.SystemColors.Window
        Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.Location = New System.Drawing.Point(72, 56)
        Me.txtValor.MaxLength = 10
        Me.txtValor.Name = "txtValor"
        Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValor.Size = New System.Drawing.Size(97, 21)
        Me.txtValor.TabIndex = 11
        '
        'txtDataNova
        '
        Me.txtDataNova.AcceptsReturn = True
        Me.txtDataNova.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataNova.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataNova.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataNova.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataNova.Location = New System.Drawing.Point(376, 56)
        Me.txtDataNova.MaxLength = 10
        Me.txtDataNova.Name = "txtDataNova"
        Me.txtDataNova.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataNova.Size = New System.Drawing.Size(73, 21)
        Me.txtDataNova.TabIndex = 12
        '
        'chkIcms
        '
        Me.chkIcms.BackColor = System.Drawing.SystemColors.Control
        Me.chkIcms.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIcms.Enabled = False
        Me.chkIcms.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIcms.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIcms.Location = New System.Drawing.Point(208, 8)
        Me.chkIcms.Name = "chkIcms"
        Me.chkIcms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIcms.Size = New System.Drawing.Size(77, 17)
        Me.chkIcms.TabIndex = 9
        Me.chkIcms.Text = "Incide ICMS"
        Me.chkIcms.UseVisualStyleBackColor = False
        Me.chkIcms.Visible = False
        '
        'labelDescricao
        '
        Me.labelDescricao.AutoSize = True
        Me.labelDescricao.BackColor = System.Drawing.SystemColors.Control
        Me.labelDescricao.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelDescricao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelDescricao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelDescricao.Location = New System.Drawing.Point(16, 35)
        Me.labelDescricao.Name = "labelDescricao"
        Me.labelDescricao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelDescricao.Size = New System.Drawing.Size(57, 13)
        Me.labelDescricao.TabIndex = 22
        Me.labelDescricao.Text = "Descrição:"
        '
        'labelCodigo
        '
        Me.labelCodigo.AutoSize = True
        Me.labelCodigo.BackColor = System.Drawing.SystemColors.Control
        Me.labelCodigo.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelCodigo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelCodigo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelCodigo.Location = New System.Drawing.Point(16, 11)
        Me.labelCodigo.Name = "labelCodigo"
        Me.labelCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelCodigo.Size = New System.Drawing.Size(44, 13)
        Me.labelCodigo.TabIndex = 21
        Me.labelCodigo.Text = "Código:"
        '
        'labelValor
        '
        Me.labelValor.AutoSize = True
        Me.labelValor.BackColor = System.Drawing.SystemColors.Control
        Me.labelValor.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelValor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelValor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelValor.Location = New System.Drawing.Point(16, 59)
        Me.labelValor.Name = "labelValor"
        Me.labelValor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelValor.Size = New System.Drawing.Size(59, 13)
        Me.labelValor.TabIndex = 20
        Me.labelValor.Text = "Valor (R$):"
        '
        'labelDataNova
        '
        Me.labelDataNova.AutoSize = True
        Me.labelDataNova.BackColor = System.Drawing.SystemColors.Control
        Me.labelDataNova.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelDataNova.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelDataNova.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelDataNova.Location = New System.Drawing.Point(344, 59)
        Me.labelDataNova.Name = "labelDataNova"
        Me.labelDataNova.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelDataNova.Size = New System.Drawing.Size(34, 13)
        Me.labelDataNova.TabIndex = 19
        Me.labelDataNova.Text = "Data:"
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.OpDevolucoes)
        Me.Frame5.Controls.Add(Me.OpDiversos)
        Me.Frame5.Controls.Add(Me.OpTaxa)
        Me.Frame5.Controls.Add(Me.OpConvenio)
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(8, 8)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(337, 41)
        Me.Frame5.TabIndex = 15
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Selecione o Tipo"
        '
        'OpDevolucoes
        '
        Me.OpDevolucoes.BackColor = System.Drawing.SystemColors.Control
        Me.OpDevolucoes.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpDevolucoes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpDevolucoes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpDevolucoes.Location = New System.Drawing.Point(248, 16)
        Me.OpDevolucoes.Name = "OpDevolucoes"
        Me.OpDevolucoes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpDevolucoes.Size = New System.Drawing.Size(81, 17)
        Me.OpDevolucoes.TabIndex = 29
        Me.OpDevolucoes.TabStop = True
        Me.OpDevolucoes.Text = "Devoluções"
        Me.OpDevolucoes.UseVisualStyleBackColor = False
        '
        'OpDiversos
        '
        Me.OpDiversos.BackColor = System.Drawing.SystemColors.Control
        Me.OpDiversos.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpDiversos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpDiversos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpDiversos.Location = New System.Drawing.Point(168, 16)
        Me.OpDiversos.Name = "OpDiversos"
        Me.OpDiversos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpDiversos.Size = New System.Drawing.Size(65, 17)
        Me.OpDiversos.TabIndex = 2
        Me.OpDiversos.TabStop = True
        Me.OpDiversos.Text = "Diversos"
        Me.OpDiversos.UseVisualStyleBackColor = False
        '
        'OpTaxa
        '
        Me.OpTaxa.BackColor = System.Drawing.SystemColors.Control
        Me.OpTaxa.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpTaxa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpTaxa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpTaxa.Location = New System.Drawing.Point(96, 16)
        Me.OpTaxa.Name = "OpTaxa"
        Me.OpTaxa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpTaxa.Size = New System.Drawing.Size(57, 17)
        Me.OpTaxa.TabIndex = 1
        Me.OpTaxa.TabStop = True
        Me.OpTaxa.Text = "Taxas"
        Me.OpTaxa.UseVisualStyleBackColor = False
        '
        'OpConvenio
        '
        Me.OpConvenio.BackColor = System.Drawing.SystemColors.Control
        Me.OpConvenio.Checked = True
        Me.OpConvenio.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpConvenio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpConvenio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpConvenio.Location = New System.Drawing.Point(8, 16)
        Me.OpConvenio.Name = "OpConvenio"
        Me.OpConvenio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpConvenio.Size = New System.Drawing.Size(73, 17)
        Me.OpConvenio.TabIndex = 0
        Me.OpConvenio.TabStop = True
        Me.OpConvenio.Text = "Convênios"
        Me.OpConvenio.UseVisualStyleBackColor = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.cmdExcluir)
        Me.Frame4.Controls.Add(Me.cmdSair)
        Me.Frame4.Controls.Add(Me.cmdEditar)
        Me.Frame4.Controls.Add(Me.Frame6)
        Me.Frame4.Controls.Add(Me.cmdNovo)
        Me.Frame4.Controls.Add(Me.labelDependencias)
        Me.Frame4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(0, 55)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(521, 383)
        Me.Frame4.TabIndex = 23
        '
        'cmdExcluir
        '
        Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcluir.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcluir.Location = New System.Drawing.Point(168, 352)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcluir.Size = New System.Drawing.Size(81, 25)
        Me.cmdExcluir.TabIndex = 6
        Me.cmdExcluir.Text = "Excluir"
        Me.cmdExcluir.UseVisualStyleBackColor = False
        '
        'cmdEditar
        '
        Me.cmdEditar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditar.Location = New System.Drawing.Point(88, 352)
        Me.cmdEditar.Name = "cmdEditar"
        Me.cmdEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditar.Size = New System.Drawing.Size(81, 25)
        Me.cmdEditar.TabIndex = 5
        Me.cmdEditar.Text = "Editar"
        Me.cmdEditar.UseVisualStyleBackColor = False
        '
        'Frame6
        '
        Me.Frame6.BackColor = System.Drawing.SystemColors.Control
        Me.Frame6.Controls.Add(Me.lvwConvenios)
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Location = New System.Drawing.Point(8, 8)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame6.Size = New System.Drawing.Size(505, 338)
        Me.Frame6.TabIndex = 24
        Me.Frame6.TabStop = False
        Me.Frame6.Text = "Convênios Cadastrados"
        '
        'lvwConvenios
        '
        Me.lvwConvenios.BackColor = System.Drawing.SystemColors.Window
        Me.lvwConvenios.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwConvenios.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwConvenios.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwConvenios.FullRowSelect = True
        Me.lvwConvenios.GridLines = True
        Me.lvwConvenios.HideSelection = False
        Me.lvwConvenios.Location = New System.Drawing.Point(8, 19)
        Me.lvwConvenios.Name = "lvwConvenios"
        Me.lvwConvenios.Size = New System.Drawing.Size(489, 308)
        Me.lvwConvenios.TabIndex = 11
        Me.lvwConvenios.UseCompatibleStateImageBehavior = False
        Me.lvwConvenios.View = System.Windows.Forms.View.Details
        '
        'cmdNovo
        '
        Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNovo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNovo.Location = New System.Drawing.Point(8, 352)
        Me.cmdNovo.Name = "cmdNovo"
        Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNovo.Size = New System.Drawing.Size(81, 25)
        Me.cmdNovo.TabIndex = 4
        Me.cmdNovo.Text = "Novo"
        Me.cmdNovo.UseVisualStyleBackColor = False
        '
        'labelDependencias
        '
        Me.labelDependencias.AutoSize = True
        Me.labelDependencias.BackColor = System.Drawing.SystemColors.Control
        Me.labelDependencias.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelDependencias.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelDependencias.Location = New System.Drawing.Point(8, 358)
        Me.labelDependencias.Name = "labelDependencias"
        Me.labelDependencias.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelDependencias.Size = New System.Drawing.Size(160, 13)
        Me.labelDependencias.TabIndex = 25
        Me.labelDependencias.Text = "Verificando dependências..."
        Me.labelDependencias.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.labelDependencias.Visible = False
        '
        'frmCadastroConvenios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(535, 479)
        Me.ControlBox = False
        Me.Controls.Add(Me.Frame7)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me.Frame4)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(94, 106)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1000, 700)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(537, 481)
        Me.Name = "frmCadastroConvenios"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Convênios, Taxas e Diversos"
        Me.Frame7.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Frame5.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
