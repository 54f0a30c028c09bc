Partial Class frmMovtoVeiculo_old
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMovtoVeiculo_old))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btNovo = New System.Windows.Forms.ToolStripButton()
        Me.btSalvar = New System.Windows.Forms.ToolStripButton()
        Me.btInutilizar = New System.Windows.Forms.ToolStripButton()
        Me.btImprimir = New System.Windows.Forms.ToolStripButton()
        Me.btPesquisar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.grpLancto = New System.Windows.Forms.GroupBox()
        Me.btHoraFimMunck = New System.Windows.Forms.Button()
        Me.txtMunckFim = New System.Windows.Forms.MaskedTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btHoraInicioMunck = New System.Windows.Forms.Button()
        Me.txtMunckInicio = New System.Windows.Forms.MaskedTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.chkODD = New System.Windows.Forms.CheckBox()
        Me.dtpDataChegada = New System.Windows.Forms.DateTimePicker()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCodigoMovto_OS = New System.Windows.Forms.TextBox()
        Me.txtDescricaoOS = New System.Windows.Forms.TextBox()
        Me.lvOS = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.txtIndicativo = New System.Windows.Forms.TextBox()
        Me.btHoraChegada = New System.Windows.Forms.Button()
        Me.btHoraSaida = New System.Windows.Forms.Button()
        Me.txtSubProtocolo = New System.Windows.Forms.TextBox()
        Me.btPesqOS = New System.Windows.Forms.Button()
        Me.txtProtocolo = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btLimparOrdem = New System.Windows.Forms.Button()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPlaca = New System.Windows.Forms.TextBox()
        Me.txtDescricaoVeiculo = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtCodigoVeiculo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTipoOrdem = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btAtualizaMotivoSaida = New System.Windows.Forms.Button()
        Me.txtKmChegada = New System.Windows.Forms.TextBox()
        Me.txtKmSaida = New System.Windows.Forms.TextBox()
        Me.txtHoraChegada = New System.Windows.Forms.MaskedTextBox()
        Me.txtHoraSaida = New System.Windows.Forms.MaskedTextBox()
        Me.cmbMotivoSaida = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtData = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCodigoOrdem = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.txtSubOrdem = New System.Windows.Forms.TextBox()
        Me.txtOrdem = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDescricaoOrdem = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpColaborador = New System.Windows.Forms.GroupBox()
        Me.txtCodigoPrincipalColaborador = New System.Windows.Forms.TextBox()
        Me.lvColaboradores = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btDel = New System.Windows.Forms.Button()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.txtNomeColaborador = New System.Windows.Forms.TextBox()
        Me.btLimparColaborador = New System.Windows.Forms.Button()
        Me.btPesqColaborador = New System.Windows.Forms.Button()
        Me.txtCodigoColaborador = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCodigoPrincipal = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lvHistorico = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblImageStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.il = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.grpLancto.SuspendLayout()
        Me.grpColaborador.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNovo, Me.btSalvar, Me.btInutilizar, Me.btImprimir, Me.btPesquisar, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(677, 54)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btNovo
        '
        Me.btNovo.Image = CType(resources.GetObject("btNovo.Image"), System.Drawing.Image)
        Me.btNovo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btNovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btNovo.Name = "btNovo"
        Me.btNovo.Size = New System.Drawing.Size(40, 51)
        Me.btNovo.Text = "&Novo"
        Me.btNovo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btSalvar
        '
        Me.btSalvar.Image = CType(resources.GetObject("btSalvar.Image"), System.Drawing.Image)
        Me.btSalvar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btSalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSalvar.Name = "btSalvar"
        Me.btSalvar.Size = New System.Drawing.Size(42, 51)
        Me.btSalvar.Text = "&Salvar"
        Me.btSalvar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btInutilizar
        '
        Me.btInutilizar.Image = My.Resources.Resources.folder_remove
        Me.btInutilizar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btInutilizar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btInutilizar.Name = "btInutilizar"
        Me.btInutilizar.Size = New System.Drawing.Size(56, 51)
        Me.btInutilizar.Text = "In&utilizar"
        Me.btInutilizar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btImprimir
        '
        Me.btImprimir.Image = My.Resources.Resources.printer
        Me.btImprimir.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btImprimir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btImprimir.Name = "btImprimir"
        Me.btImprimir.Size = New System.Drawing.Size(57, 51)
        Me.btImprimir.Text = "&Imprimir"
        Me.btImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btPesquisar
        '
        Me.btPesquisar.Image = My.Resources.Resources.search
        Me.btPesquisar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btPesquisar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPesquisar.Name = "btPesquisar"
        Me.btPesquisar.Size = New System.Drawing.Size(61, 51)
        Me.btPesquisar.Text = "&Pesquisar"
        Me.btPesquisar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = My.Resources.Resources.home
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(46, 51)
        Me.ToolStripButton1.Text = "&Fechar"
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'grpLancto
        '
        Me.grpLancto.Controls.Add(Me.btHoraFimMunck)
        Me.grpLancto.Controls.Add(Me.txtMunckFim)
        Me.grpLancto.Controls.Add(Me.Label17)
        Me.grpLancto.Controls.Add(Me.btHoraInicioMunck)
        Me.grpLancto.Controls.Add(Me.txtMunckInicio)
        Me.grpLancto.Controls.Add(Me.Label16)
        Me.grpLancto.Controls.Add(Me.chkODD)
        Me.grpLancto.Controls.Add(Me.dtpDataChegada)
        Me.grpLancto.Controls.Add(Me.Label15)
        Me.grpLancto.Controls.Add(Me.txtCodigoMovto_OS)
        Me.grpLancto.Controls.Add(Me.txtDescricaoOS)
        Me.grpLancto.Controls.Add(Me.lvOS)
        Me.grpLancto.Controls.Add(Me.Button4)
        Me.grpLancto.Controls.Add(Me.Button5)
        Me.grpLancto.Controls.Add(Me.txtIndicativo)
        Me.grpLancto.Controls.Add(Me.btHoraChegada)
        Me.grpLancto.Controls.Add(Me.btHoraSaida)
        Me.grpLancto.Controls.Add(Me.txtSubProtocolo)
        Me.grpLancto.Controls.Add(Me.btPesqOS)
        Me.grpLancto.Controls.Add(Me.txtProtocolo)
        Me.grpLancto.Controls.Add(Me.Label14)
        Me.grpLancto.Controls.Add(Me.txtDescricao)
        Me.grpLancto.Controls.Add(Me.Label13)
        Me.grpLancto.Controls.Add(Me.btLimparOrdem)
        Me.grpLancto.Controls.Add(Me.txtCodigo)
        Me.grpLancto.Controls.Add(Me.Label12)
        Me.grpLancto.Controls.Add(Me.txtPlaca)
        Me.grpLancto.Controls.Add(Me.txtDescricaoVeiculo)
        Me.grpLancto.Controls.Add(Me.Button2)
        Me.grpLancto.Controls.Add(Me.Button1)
        Me.grpLancto.Controls.Add(Me.txtCodigoVeiculo)
        Me.grpLancto.Controls.Add(Me.Label1)
        Me.grpLancto.Controls.Add(Me.txtTipoOrdem)
        Me.grpLancto.Controls.Add(Me.Label11)
        Me.grpLancto.Controls.Add(Me.btAtualizaMotivoSaida)
        Me.grpLancto.Controls.Add(Me.txtKmChegada)
        Me.grpLancto.Controls.Add(Me.txtKmSaida)
        Me.grpLancto.Controls.Add(Me.txtHoraChegada)
        Me.grpLancto.Controls.Add(Me.txtHoraSaida)
        Me.grpLancto.Controls.Add(Me.cmbMotivoSaida)
        Me.grpLancto.Controls.Add(Me.Label9)
        Me.grpLancto.Controls.Add(Me.Label8)
        Me.grpLancto.Controls.Add(Me.Label7)
        Me.grpLancto.Controls.Add(Me.Label6)
        Me.grpLancto.Controls.Add(Me.Label5)
        Me.grpLancto.Controls.Add(Me.txtData)
        Me.grpLancto.Controls.Add(Me.Label4)
        Me.grpLancto.Controls.Add(Me.txtCodigoOrdem)
        Me.grpLancto.Controls.Add(Me.Button3)
        Me.grpLancto.Controls.Add(Me.txtSubOrdem)
        Me.grpLancto.Controls.Add(Me.txtOrdem)
        Me.grpLancto.Controls.Add(Me.Label3)
        Me.grpLancto.Controls.Add(Me.txtDescricaoOrdem)
        Me.grpLancto.Controls.Add(Me.Label2)
        Me.grpLancto.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpLancto.Location = New System.Drawing.Point(6, 6)
        Me.grpLancto.Name = "grpLancto"
        Me.grpLancto.Size = New System.Drawing.Size(632, 452)
        Me.grpLancto.TabIndex = 0
        Me.grpLancto.TabStop = False
        Me.grpLancto.Text = "Dados do Lançamento"
        '
        'btHoraFimMunck
        '
        Me.btHoraFimMunck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btHoraFimMunck.Image = My.Resources.Resources.clock
        Me.btHoraFimMunck.Location = New System.Drawing.Point(415, 210)
        Me.btHoraFimMunck.Name = "btHoraFimMunck"
        Me.btHoraFimMunck.Size = New System.Drawing.Size(24, 25)
        Me.btHoraFimMunck.TabIndex = 39
        Me.btHoraFimMunck.UseVisualStyleBackColor = True
        '
        'txtMunckFim
        '
        Me.txtMunckFim.AccessibleDescription = "Hora de Chegada"
        Me.txtMunckFim.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMunckFim.Location = New System.Drawing.Point(339, 211)
        Me.txtMunckFim.Mask = "90:00"
        Me.txtMunckFim.Name = "txtMunckFim"
        Me.txtMunckFim.Size = New System.Drawing.Size(70, 23)
        Me.txtMunckFim.TabIndex = 38
        Me.txtMunckFim.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMunckFim.ValidatingType = GetType(Date)
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(269, 215)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 15)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "Munk Fim:"
        '
        'btHoraInicioMunck
        '
        Me.btHoraInicioMunck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btHoraInicioMunck.Image = My.Resources.Resources.clock
        Me.btHoraInicioMunck.Location = New System.Drawing.Point(202, 210)
        Me.btHoraInicioMunck.Name = "btHoraInicioMunck"
        Me.btHoraInicioMunck.Size = New System.Drawing.Size(24, 25)
        Me.btHoraInicioMunck.TabIndex = 36
        Me.btHoraInicioMunck.UseVisualStyleBackColor = True
        '
        'txtMunckInicio
        '
        Me.txtMunckInicio.AccessibleDescription = "Hora de Chegada"
        Me.txtMunckInicio.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMunckInicio.Location = New System.Drawing.Point(126, 211)
        Me.txtMunckInicio.Mask = "90:00"
        Me.txtMunckInicio.Name = "txtMunckInicio"
        Me.txtMunckInicio.Size = New System.Drawing.Size(70, 23)
        Me.txtMunckInicio.TabIndex = 35
        Me.txtMunckInicio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMunckInicio.ValidatingType = GetType(Date)
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(47, 214)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(73, 15)
        Me.Label16.TabIndex = 34
        Me.Label16.Text = "Munk Início:"
        '
        'chkODD
        '
        Me.chkODD.AutoSize = True
        Me.chkODD.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkODD.Location = New System.Drawing.Point(214, 53)
        Me.chkODD.Name = "chkODD"
        Me.chkODD.Size = New System.Drawing.Size(271, 19)
        Me.chkODD.TabIndex = 10
        Me.chkODD.Text = "Essa movimentação de ODI também é de ODD"
        Me.chkODD.UseVisualStyleBackColor = True
        Me.chkODD.Visible = False
        '
        'dtpDataChegada
        '
        Me.dtpDataChegada.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDataChegada.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataChegada.Location = New System.Drawing.Point(126, 182)
        Me.dtpDataChegada.Name = "dtpDataChegada"
        Me.dtpDataChegada.Size = New System.Drawing.Size(95, 23)
        Me.dtpDataChegada.TabIndex = 28
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(36, 185)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(84, 15)
        Me.Label15.TabIndex = 27
        Me.Label15.Text = "Data Chegada:"
        '
        'txtCodigoMovto_OS
        '
        Me.txtCodigoMovto_OS.Enabled = False
        Me.txtCodigoMovto_OS.Location = New System.Drawing.Point(39, 270)
        Me.txtCodigoMovto_OS.Name = "txtCodigoMovto_OS"
        Me.txtCodigoMovto_OS.Size = New System.Drawing.Size(50, 23)
        Me.txtCodigoMovto_OS.TabIndex = 43
        Me.txtCodigoMovto_OS.TabStop = False
        Me.txtCodigoMovto_OS.Visible = False
        '
        'txtDescricaoOS
        '
        Me.txtDescricaoOS.AccessibleDescription = "Subordem"
        Me.txtDescricaoOS.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricaoOS.Location = New System.Drawing.Point(256, 271)
        Me.txtDescricaoOS.Name = "txtDescricaoOS"
        Me.txtDescricaoOS.ReadOnly = True
        Me.txtDescricaoOS.Size = New System.Drawing.Size(289, 23)
        Me.txtDescricaoOS.TabIndex = 47
        Me.txtDescricaoOS.TabStop = False
        '
        'lvOS
        '
        Me.lvOS.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader4, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.lvOS.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvOS.FullRowSelect = True
        Me.lvOS.Location = New System.Drawing.Point(125, 300)
        Me.lvOS.MultiSelect = False
        Me.lvOS.Name = "lvOS"
        Me.lvOS.Size = New System.Drawing.Size(501, 69)
        Me.lvOS.TabIndex = 51
        Me.lvOS.UseCompatibleStateImageBehavior = False
        Me.lvOS.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "S"
        Me.ColumnHeader4.Width = 30
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Protocolo"
        Me.ColumnHeader5.Width = 110
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Descrição"
        Me.ColumnHeader6.Width = 335
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "id_os_fatwin"
        Me.ColumnHeader7.Width = 0
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Image = My.Resources.Resources.remove
        Me.Button4.Location = New System.Drawing.Point(603, 271)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(23, 23)
        Me.Button4.TabIndex = 50
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Image = My.Resources.Resources.add1
        Me.Button5.Location = New System.Drawing.Point(580, 271)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(23, 23)
        Me.Button5.TabIndex = 49
        Me.Button5.UseVisualStyleBackColor = True
        '
        'txtIndicativo
        '
        Me.txtIndicativo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIndicativo.Location = New System.Drawing.Point(181, 125)
        Me.txtIndicativo.Name = "txtIndicativo"
        Me.txtIndicativo.Size = New System.Drawing.Size(68, 23)
        Me.txtIndicativo.TabIndex = 15
        '
        'btHoraChegada
        '
        Me.btHoraChegada.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btHoraChegada.Image = My.Resources.Resources.clock
        Me.btHoraChegada.Location = New System.Drawing.Point(415, 181)
        Me.btHoraChegada.Name = "btHoraChegada"
        Me.btHoraChegada.Size = New System.Drawing.Size(24, 25)
        Me.btHoraChegada.TabIndex = 31
        Me.btHoraChegada.UseVisualStyleBackColor = True
        '
        'btHoraSaida
        '
        Me.btHoraSaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btHoraSaida.Image = My.Resources.Resources.clock
        Me.btHoraSaida.Location = New System.Drawing.Point(415, 153)
        Me.btHoraSaida.Name = "btHoraSaida"
        Me.btHoraSaida.Size = New System.Drawing.Size(24, 25)
        Me.btHoraSaida.TabIndex = 24
        Me.btHoraSaida.UseVisualStyleBackColor = True
        '
        'txtSubProtocolo
        '
        Me.txtSubProtocolo.Enabled = False
        Me.txtSubProtocolo.Location = New System.Drawing.Point(149, 270)
        Me.txtSubProtocolo.Name = "txtSubProtocolo"
        Me.txtSubProtocolo.Size = New System.Drawing.Size(100, 23)
        Me.txtSubProtocolo.TabIndex = 46
        Me.txtSubProtocolo.Visible = False
        '
        'btPesqOS
        '
        Me.btPesqOS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqOS.Image = My.Resources.Resources.search1
        Me.btPesqOS.Location = New System.Drawing.Point(551, 271)
        Me.btPesqOS.Name = "btPesqOS"
        Me.btPesqOS.Size = New System.Drawing.Size(23, 23)
        Me.btPesqOS.TabIndex = 48
        Me.btPesqOS.UseVisualStyleBackColor = True
        '
        'txtProtocolo
        '
        Me.txtProtocolo.AccessibleDescription = "Número do Protocolo da OS"
        Me.txtProtocolo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProtocolo.Location = New System.Drawing.Point(125, 270)
        Me.txtProtocolo.Name = "txtProtocolo"
        Me.txtProtocolo.Size = New System.Drawing.Size(124, 23)
        Me.txtProtocolo.TabIndex = 45
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(95, 274)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(25, 15)
        Me.Label14.TabIndex = 44
        Me.Label14.Text = "OS:"
        '
        'txtDescricao
        '
        Me.txtDescricao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricao.Location = New System.Drawing.Point(126, 375)
        Me.txtDescricao.Multiline = True
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(500, 71)
        Me.txtDescricao.TabIndex = 53
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(59, 375)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 15)
        Me.Label13.TabIndex = 52
        Me.Label13.Text = "Descrição:"
        '
        'btLimparOrdem
        '
        Me.btLimparOrdem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparOrdem.Image = My.Resources.Resources.remove
        Me.btLimparOrdem.Location = New System.Drawing.Point(602, 22)
        Me.btLimparOrdem.Name = "btLimparOrdem"
        Me.btLimparOrdem.Size = New System.Drawing.Size(23, 23)
        Me.btLimparOrdem.TabIndex = 7
        Me.btLimparOrdem.UseVisualStyleBackColor = True
        '
        'txtCodigo
        '
        Me.txtCodigo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigo.Location = New System.Drawing.Point(125, 22)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(50, 23)
        Me.txtCodigo.TabIndex = 1
        Me.txtCodigo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(71, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(49, 15)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Código:"
        '
        'txtPlaca
        '
        Me.txtPlaca.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlaca.Location = New System.Drawing.Point(542, 125)
        Me.txtPlaca.Name = "txtPlaca"
        Me.txtPlaca.ReadOnly = True
        Me.txtPlaca.Size = New System.Drawing.Size(83, 23)
        Me.txtPlaca.TabIndex = 19
        Me.txtPlaca.TabStop = False
        '
        'txtDescricaoVeiculo
        '
        Me.txtDescricaoVeiculo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricaoVeiculo.Location = New System.Drawing.Point(305, 125)
        Me.txtDescricaoVeiculo.Name = "txtDescricaoVeiculo"
        Me.txtDescricaoVeiculo.ReadOnly = True
        Me.txtDescricaoVeiculo.Size = New System.Drawing.Size(231, 23)
        Me.txtDescricaoVeiculo.TabIndex = 18
        Me.txtDescricaoVeiculo.TabStop = False
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Image = My.Resources.Resources.remove
        Me.Button2.Location = New System.Drawing.Point(276, 125)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(23, 23)
        Me.Button2.TabIndex = 17
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = My.Resources.Resources.search1
        Me.Button1.Location = New System.Drawing.Point(253, 125)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(23, 23)
        Me.Button1.TabIndex = 16
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtCodigoVeiculo
        '
        Me.txtCodigoVeiculo.AccessibleDescription = "Código do Veículo"
        Me.txtCodigoVeiculo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoVeiculo.Location = New System.Drawing.Point(125, 125)
        Me.txtCodigoVeiculo.Name = "txtCodigoVeiculo"
        Me.txtCodigoVeiculo.Size = New System.Drawing.Size(50, 23)
        Me.txtCodigoVeiculo.TabIndex = 14
        Me.txtCodigoVeiculo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 129)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 15)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Cód Veículo/Indic.:"
        '
        'txtTipoOrdem
        '
        Me.txtTipoOrdem.Location = New System.Drawing.Point(125, 51)
        Me.txtTipoOrdem.Name = "txtTipoOrdem"
        Me.txtTipoOrdem.ReadOnly = True
        Me.txtTipoOrdem.Size = New System.Drawing.Size(83, 23)
        Me.txtTipoOrdem.TabIndex = 9
        Me.txtTipoOrdem.TabStop = False
        Me.txtTipoOrdem.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(45, 54)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(74, 15)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Tipo Ordem:"
        '
        'btAtualizaMotivoSaida
        '
        Me.btAtualizaMotivoSaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAtualizaMotivoSaida.Image = My.Resources.Resources._22
        Me.btAtualizaMotivoSaida.Location = New System.Drawing.Point(602, 241)
        Me.btAtualizaMotivoSaida.Name = "btAtualizaMotivoSaida"
        Me.btAtualizaMotivoSaida.Size = New System.Drawing.Size(23, 23)
        Me.btAtualizaMotivoSaida.TabIndex = 42
        Me.btAtualizaMotivoSaida.TabStop = False
        Me.btAtualizaMotivoSaida.UseVisualStyleBackColor = True
        '
        'txtKmChegada
        '
        Me.txtKmChegada.AccessibleDescription = "Km na Chegada"
        Me.txtKmChegada.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKmChegada.Location = New System.Drawing.Point(545, 182)
        Me.txtKmChegada.Name = "txtKmChegada"
        Me.txtKmChegada.Size = New System.Drawing.Size(80, 23)
        Me.txtKmChegada.TabIndex = 33
        Me.txtKmChegada.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKmSaida
        '
        Me.txtKmSaida.AccessibleDescription = "Km na Saída"
        Me.txtKmSaida.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKmSaida.Location = New System.Drawing.Point(545, 153)
        Me.txtKmSaida.Name = "txtKmSaida"
        Me.txtKmSaida.Size = New System.Drawing.Size(80, 23)
        Me.txtKmSaida.TabIndex = 26
        Me.txtKmSaida.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHoraChegada
        '
        Me.txtHoraChegada.AccessibleDescription = "Hora de Chegada"
        Me.txtHoraChegada.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHoraChegada.Location = New System.Drawing.Point(339, 182)
        Me.txtHoraChegada.Mask = "90:00"
        Me.txtHoraChegada.Name = "txtHoraChegada"
        Me.txtHoraChegada.Size = New System.Drawing.Size(70, 23)
        Me.txtHoraChegada.TabIndex = 30
        Me.txtHoraChegada.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHoraChegada.ValidatingType = GetType(Date)
        '
        'txtHoraSaida
        '
        Me.txtHoraSaida.AccessibleDescription = "Hora de Saída"
        Me.txtHoraSaida.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHoraSaida.Location = New System.Drawing.Point(339, 153)
        Me.txtHoraSaida.Mask = "90:00"
        Me.txtHoraSaida.Name = "txtHoraSaida"
        Me.txtHoraSaida.Size = New System.Drawing.Size(70, 23)
        Me.txtHoraSaida.TabIndex = 23
        Me.txtHoraSaida.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHoraSaida.ValidatingType = GetType(Date)
        '
        'cmbMotivoSaida
        '
        Me.cmbMotivoSaida.AccessibleDescription = "Motivo da Saída"
        Me.cmbMotivoSaida.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMotivoSaida.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMotivoSaida.FormattingEnabled = True
        Me.cmbMotivoSaida.Location = New System.Drawing.Point(125, 241)
        Me.cmbMotivoSaida.Name = "cmbMotivoSaida"
        Me.cmbMotivoSaida.Size = New System.Drawing.Size(471, 23)
        Me.cmbMotivoSaida.TabIndex = 41
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(24, 244)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(95, 15)
        Me.Label9.TabIndex = 40
        Me.Label9.Text = "Motivo da Saída:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(445, 185)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 15)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "Km na Chegada:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(464, 156)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 15)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Km na Saída:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(231, 185)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 15)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Hora da Chegada:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(250, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 15)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Hora da Saída:"
        '
        'txtData
        '
        Me.txtData.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtData.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtData.Location = New System.Drawing.Point(126, 154)
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(95, 23)
        Me.txtData.TabIndex = 21
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(54, 156)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 15)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Data Saída:"
        '
        'txtCodigoOrdem
        '
        Me.txtCodigoOrdem.AccessibleDescription = "Código da Ordem"
        Me.txtCodigoOrdem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoOrdem.Location = New System.Drawing.Point(293, 23)
        Me.txtCodigoOrdem.Name = "txtCodigoOrdem"
        Me.txtCodigoOrdem.Size = New System.Drawing.Size(50, 23)
        Me.txtCodigoOrdem.TabIndex = 3
        Me.txtCodigoOrdem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Image = My.Resources.Resources.search1
        Me.Button3.Location = New System.Drawing.Point(579, 22)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(23, 23)
        Me.Button3.TabIndex = 6
        Me.Button3.UseVisualStyleBackColor = True
        '
        'txtSubOrdem
        '
        Me.txtSubOrdem.AccessibleDescription = "Subordem"
        Me.txtSubOrdem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubOrdem.Location = New System.Drawing.Point(423, 22)
        Me.txtSubOrdem.Name = "txtSubOrdem"
        Me.txtSubOrdem.ReadOnly = True
        Me.txtSubOrdem.Size = New System.Drawing.Size(150, 23)
        Me.txtSubOrdem.TabIndex = 5
        Me.txtSubOrdem.TabStop = False
        '
        'txtOrdem
        '
        Me.txtOrdem.AccessibleDescription = "Ordem"
        Me.txtOrdem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrdem.Location = New System.Drawing.Point(349, 23)
        Me.txtOrdem.Name = "txtOrdem"
        Me.txtOrdem.ReadOnly = True
        Me.txtOrdem.Size = New System.Drawing.Size(68, 23)
        Me.txtOrdem.TabIndex = 4
        Me.txtOrdem.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(181, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Ordem/Subordem:"
        '
        'txtDescricaoOrdem
        '
        Me.txtDescricaoOrdem.AccessibleDescription = "Descrição da Ordem"
        Me.txtDescricaoOrdem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricaoOrdem.Location = New System.Drawing.Point(125, 79)
        Me.txtDescricaoOrdem.Multiline = True
        Me.txtDescricaoOrdem.Name = "txtDescricaoOrdem"
        Me.txtDescricaoOrdem.ReadOnly = True
        Me.txtDescricaoOrdem.Size = New System.Drawing.Size(500, 40)
        Me.txtDescricaoOrdem.TabIndex = 12
        Me.txtDescricaoOrdem.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(59, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 15)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Descrição:"
        '
        'grpColaborador
        '
        Me.grpColaborador.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpColaborador.Controls.Add(Me.txtCodigoPrincipalColaborador)
        Me.grpColaborador.Controls.Add(Me.lvColaboradores)
        Me.grpColaborador.Controls.Add(Me.btDel)
        Me.grpColaborador.Controls.Add(Me.btAdd)
        Me.grpColaborador.Controls.Add(Me.txtNomeColaborador)
        Me.grpColaborador.Controls.Add(Me.btLimparColaborador)
        Me.grpColaborador.Controls.Add(Me.btPesqColaborador)
        Me.grpColaborador.Controls.Add(Me.txtCodigoColaborador)
        Me.grpColaborador.Controls.Add(Me.Label10)
        Me.grpColaborador.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpColaborador.Location = New System.Drawing.Point(6, 6)
        Me.grpColaborador.Name = "grpColaborador"
        Me.grpColaborador.Size = New System.Drawing.Size(633, 449)
        Me.grpColaborador.TabIndex = 3
        Me.grpColaborador.TabStop = False
        Me.grpColaborador.Text = "Colaboradores"
        '
        'txtCodigoPrincipalColaborador
        '
        Me.txtCodigoPrincipalColaborador.Enabled = False
        Me.txtCodigoPrincipalColaborador.Location = New System.Drawing.Point(170, 0)
        Me.txtCodigoPrincipalColaborador.Name = "txtCodigoPrincipalColaborador"
        Me.txtCodigoPrincipalColaborador.Size = New System.Drawing.Size(50, 23)
        Me.txtCodigoPrincipalColaborador.TabIndex = 13
        Me.txtCodigoPrincipalColaborador.TabStop = False
        '
        'lvColaboradores
        '
        Me.lvColaboradores.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvColaboradores.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvColaboradores.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvColaboradores.FullRowSelect = True
        Me.lvColaboradores.Location = New System.Drawing.Point(6, 51)
        Me.lvColaboradores.MultiSelect = False
        Me.lvColaboradores.Name = "lvColaboradores"
        Me.lvColaboradores.Size = New System.Drawing.Size(621, 392)
        Me.lvColaboradores.TabIndex = 12
        Me.lvColaboradores.UseCompatibleStateImageBehavior = False
        Me.lvColaboradores.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Código"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Nome"
        Me.ColumnHeader3.Width = 525
        '
        'btDel
        '
        Me.btDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btDel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDel.Image = My.Resources.Resources.remove
        Me.btDel.Location = New System.Drawing.Point(603, 21)
        Me.btDel.Name = "btDel"
        Me.btDel.Size = New System.Drawing.Size(24, 25)
        Me.btDel.TabIndex = 11
        Me.btDel.UseVisualStyleBackColor = True
        '
        'btAdd
        '
        Me.btAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btAdd.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAdd.Image = My.Resources.Resources.add1
        Me.btAdd.Location = New System.Drawing.Point(580, 21)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(24, 25)
        Me.btAdd.TabIndex = 10
        Me.btAdd.UseVisualStyleBackColor = True
        '
        'txtNomeColaborador
        '
        Me.txtNomeColaborador.AccessibleDescription = "Nome do Colaborador"
        Me.txtNomeColaborador.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNomeColaborador.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeColaborador.Location = New System.Drawing.Point(170, 22)
        Me.txtNomeColaborador.MaxLength = 150
        Me.txtNomeColaborador.Name = "txtNomeColaborador"
        Me.txtNomeColaborador.ReadOnly = True
        Me.txtNomeColaborador.Size = New System.Drawing.Size(404, 23)
        Me.txtNomeColaborador.TabIndex = 9
        Me.txtNomeColaborador.TabStop = False
        '
        'btLimparColaborador
        '
        Me.btLimparColaborador.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparColaborador.Image = My.Resources.Resources.remove
        Me.btLimparColaborador.Location = New System.Drawing.Point(140, 21)
        Me.btLimparColaborador.Name = "btLimparColaborador"
        Me.btLimparColaborador.Size = New System.Drawing.Size(24, 25)
        Me.btLimparColaborador.TabIndex = 8
        Me.btLimparColaborador.UseVisualStyleBackColor = True
        '
        'btPesqColaborador
        '
        Me.btPesqColaborador.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqColaborador.Image = My.Resources.Resources.search1
        Me.btPesqColaborador.Location = New System.Drawing.Point(117, 21)
        Me.btPesqColaborador.Name = "btPesqColaborador"
        Me.btPesqColaborador.Size = New System.Drawing.Size(24, 25)
        Me.btPesqColaborador.TabIndex = 7
        Me.btPesqColaborador.UseVisualStyleBackColor = True
        '
        'txtCodigoColaborador
        '
        Me.txtCodigoColaborador.AccessibleDescription = "Código do Colaborador"
        Me.txtCodigoColaborador.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoColaborador.Location = New System.Drawing.Point(61, 22)
        Me.txtCodigoColaborador.Name = "txtCodigoColaborador"
        Me.txtCodigoColaborador.Size = New System.Drawing.Size(50, 23)
        Me.txtCodigoColaborador.TabIndex = 6
        Me.txtCodigoColaborador.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 15)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Código:"
        '
        'txtCodigoPrincipal
        '
        Me.txtCodigoPrincipal.Location = New System.Drawing.Point(604, 12)
        Me.txtCodigoPrincipal.Name = "txtCodigoPrincipal"
        Me.txtCodigoPrincipal.ReadOnly = True
        Me.txtCodigoPrincipal.Size = New System.Drawing.Size(50, 23)
        Me.txtCodigoPrincipal.TabIndex = 2
        Me.txtCodigoPrincipal.TabStop = False
        Me.txtCodigoPrincipal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 57)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(653, 489)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grpLancto)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(645, 461)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Geral"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grpColaborador)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(645, 461)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Info. Complementares"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lvHistorico)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(645, 461)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Histórico"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lvHistorico
        '
        Me.lvHistorico.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader8, Me.ColumnHeader9})
        Me.lvHistorico.FullRowSelect = True
        Me.lvHistorico.Location = New System.Drawing.Point(6, 6)
        Me.lvHistorico.MultiSelect = False
        Me.lvHistorico.Name = "lvHistorico"
        Me.lvHistorico.Size = New System.Drawing.Size(632, 449)
        Me.lvHistorico.TabIndex = 0
        Me.lvHistorico.UseCompatibleStateImageBehavior = False
        Me.lvHistorico.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Data/Hora"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Histórico"
        Me.ColumnHeader8.Width = 330
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Usuário"
        Me.ColumnHeader9.Width = 150
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblImageStatus, Me.lblStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 550)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(677, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblImageStatus
        '
        Me.lblImageStatus.Name = "lblImageStatus"
        Me.lblImageStatus.Size = New System.Drawing.Size(0, 17)
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 17)
        '
        'il
        '
        Me.il.ImageStream = CType(resources.GetObject("il.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.il.TransparentColor = System.Drawing.Color.Transparent
        Me.il.Images.SetKeyName(0, "remove.png")
        Me.il.Images.SetKeyName(1, "accept.png")
        Me.il.Images.SetKeyName(2, "add.png")
        '
        'frmMovtoVeiculo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(677, 572)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtCodigoPrincipal)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmMovtoVeiculo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Movimentação de Veículos"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.grpLancto.ResumeLayout(False)
        Me.grpLancto.PerformLayout()
        Me.grpColaborador.ResumeLayout(False)
        Me.grpColaborador.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
