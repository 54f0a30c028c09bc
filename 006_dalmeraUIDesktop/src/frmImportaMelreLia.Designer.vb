Partial Friend Class frmImportaMelreLia
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportaMelreLia))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdLeituras = New System.Windows.Forms.Button
		Me.fmeAux = New System.Windows.Forms.GroupBox
		Me.chkConsumidor = New System.Windows.Forms.CheckBox
		Me.chkLogradouro = New System.Windows.Forms.CheckBox
		Me.chkMedidores = New System.Windows.Forms.CheckBox
		Me.txtSequenciasOs = New System.Windows.Forms.TextBox
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdProcessar = New System.Windows.Forms.Button
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.dtpFimMesAno = New System.Windows.Forms.DateTimePicker
		Me._lblAux_7 = New System.Windows.Forms.Label
		Me._lblAux_6 = New System.Windows.Forms.Label
		Me._lblAux_5 = New System.Windows.Forms.Label
		Me._lblAux_4 = New System.Windows.Forms.Label
		Me._lblAux_3 = New System.Windows.Forms.Label
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me._lblRegEtapa_7 = New System.Windows.Forms.Label
		Me._lblRegEtapa_6 = New System.Windows.Forms.Label
		Me._lblRegEtapa_5 = New System.Windows.Forms.Label
		Me._lblRegEtapa_4 = New System.Windows.Forms.Label
		Me._lblRegEtapa_3 = New System.Windows.Forms.Label
		Me._lblRegEtapa_2 = New System.Windows.Forms.Label
		Me._lblRegEtapa_1 = New System.Windows.Forms.Label
		Me._lblRegEtapa_0 = New System.Windows.Forms.Label
		Me.lblEtapas = New System.Windows.Forms.Label
		Me.lblPerc = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lblRegEtapa = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.dtpInicio = New System.Windows.Forms.DateTimePicker
		Me.Label1 = New System.Windows.Forms.Label
		Me.btnProcessar = New System.Windows.Forms.Button
		Me.fmeAux.SuspendLayout()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblRegEtapa, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdLeituras
		'
		Me.cmdLeituras.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLeituras.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLeituras.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLeituras.Image = CType(resources.GetObject("cmdLeituras.Image"), System.Drawing.Image)
		Me.cmdLeituras.Location = New System.Drawing.Point(715, 58)
		Me.cmdLeituras.Name = "cmdLeituras"
		Me.cmdLeituras.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLeituras.Size = New System.Drawing.Size(73, 57)
		Me.cmdLeituras.TabIndex = 23
		Me.cmdLeituras.Text = "&Leituras"
		Me.cmdLeituras.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLeituras.UseVisualStyleBackColor = False
		'
		'fmeAux
		'
		Me.fmeAux.BackColor = System.Drawing.SystemColors.Control
		Me.fmeAux.Controls.Add(Me.chkConsumidor)
		Me.fmeAux.Controls.Add(Me.chkLogradouro)
		Me.fmeAux.Controls.Add(Me.chkMedidores)
		Me.fmeAux.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.Location = New System.Drawing.Point(464, 65)
		Me.fmeAux.Name = "fmeAux"
		Me.fmeAux.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeAux.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeAux.Size = New System.Drawing.Size(245, 89)
		Me.fmeAux.TabIndex = 25
		Me.fmeAux.TabStop = False
		Me.fmeAux.Text = "Atualiza"
		'
		'chkConsumidor
		'
		Me.chkConsumidor.BackColor = System.Drawing.SystemColors.Control
		Me.chkConsumidor.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkConsumidor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkConsumidor.Location = New System.Drawing.Point(5, 60)
		Me.chkConsumidor.Name = "chkConsumidor"
		Me.chkConsumidor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkConsumidor.Size = New System.Drawing.Size(237, 18)
		Me.chkConsumidor.TabIndex = 28
		Me.chkConsumidor.TabStop = False
		Me.chkConsumidor.Text = "Atualiza Alterações Cadastrais Consumidor"
		Me.chkConsumidor.UseVisualStyleBackColor = False
		'
		'chkLogradouro
		'
		Me.chkLogradouro.BackColor = System.Drawing.SystemColors.Control
		Me.chkLogradouro.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLogradouro.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkLogradouro.Location = New System.Drawing.Point(5, 17)
		Me.chkLogradouro.Name = "chkLogradouro"
		Me.chkLogradouro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLogradouro.Size = New System.Drawing.Size(237, 18)
		Me.chkLogradouro.TabIndex = 26
		Me.chkLogradouro.TabStop = False
		Me.chkLogradouro.Text = "Atualiza/Adiciona Novos Consum. e UC"
		Me.chkLogradouro.UseVisualStyleBackColor = False
		'
		'chkMedidores
		'
		Me.chkMedidores.BackColor = System.Drawing.SystemColors.Control
		Me.chkMedidores.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMedidores.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMedidores.Location = New System.Drawing.Point(5, 39)
		Me.chkMedidores.Name = "chkMedidores"
		Me.chkMedidores.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMedidores.Size = New System.Drawing.Size(237, 18)
		Me.chkMedidores.TabIndex = 27
		Me.chkMedidores.TabStop = False
		Me.chkMedidores.Text = "Atualiza/Adiciona Novos Medidores"
		Me.chkMedidores.UseVisualStyleBackColor = False
		'
		'txtSequenciasOs
		'
		Me.txtSequenciasOs.AcceptsReturn = True
		Me.txtSequenciasOs.BackColor = System.Drawing.SystemColors.Window
		Me.txtSequenciasOs.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSequenciasOs.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSequenciasOs.Location = New System.Drawing.Point(3, 26)
		Me.txtSequenciasOs.MaxLength = 0
		Me.txtSequenciasOs.Name = "txtSequenciasOs"
		Me.txtSequenciasOs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSequenciasOs.Size = New System.Drawing.Size(510, 21)
		Me.txtSequenciasOs.TabIndex = 1
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
		Me.cmdFechar.Location = New System.Drawing.Point(715, 115)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
		Me.cmdFechar.TabIndex = 24
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdProcessar
		'
		Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProcessar.Image = CType(resources.GetObject("cmdProcessar.Image"), System.Drawing.Image)
		Me.cmdProcessar.Location = New System.Drawing.Point(715, 1)
		Me.cmdProcessar.Name = "cmdProcessar"
		Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProcessar.Size = New System.Drawing.Size(73, 57)
		Me.cmdProcessar.TabIndex = 22
		Me.cmdProcessar.Text = "P&rocessar"
		Me.cmdProcessar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdProcessar.UseVisualStyleBackColor = False
		'
		'ProgressBar
		'
		Me.ProgressBar.Location = New System.Drawing.Point(3, 153)
		Me.ProgressBar.Maximum = 18
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(413, 17)
		Me.ProgressBar.TabIndex = 20
		'
		'dtpFimMesAno
		'
		Me.dtpFimMesAno.CustomFormat = "MM/yyyy"
		Me.dtpFimMesAno.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpFimMesAno.Location = New System.Drawing.Point(630, 25)
		Me.dtpFimMesAno.Name = "dtpFimMesAno"
		Me.dtpFimMesAno.Size = New System.Drawing.Size(76, 21)
		Me.dtpFimMesAno.TabIndex = 3
		'
		'_lblAux_7
		'
		Me._lblAux_7.AutoSize = True
		Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
		Me._lblAux_7.Location = New System.Drawing.Point(3, 10)
		Me._lblAux_7.Name = "_lblAux_7"
		Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_7.Size = New System.Drawing.Size(219, 13)
		Me._lblAux_7.TabIndex = 0
		Me._lblAux_7.Text = "Informe a seqüência de O.S. ex: 392,102,.."
		'
		'_lblAux_6
		'
		Me._lblAux_6.AutoSize = True
		Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
		Me._lblAux_6.Location = New System.Drawing.Point(516, 9)
		Me._lblAux_6.Name = "_lblAux_6"
		Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_6.Size = New System.Drawing.Size(79, 13)
		Me._lblAux_6.TabIndex = 2
		Me._lblAux_6.Text = "Concluídas em:"
		'
		'_lblAux_5
		'
		Me._lblAux_5.AutoSize = True
		Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
		Me._lblAux_5.Location = New System.Drawing.Point(367, 64)
		Me._lblAux_5.Name = "_lblAux_5"
		Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_5.Size = New System.Drawing.Size(76, 13)
		Me._lblAux_5.TabIndex = 7
		Me._lblAux_5.Text = "Movimentação"
		'
		'_lblAux_4
		'
		Me._lblAux_4.AutoSize = True
		Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
		Me._lblAux_4.Location = New System.Drawing.Point(264, 64)
		Me._lblAux_4.Name = "_lblAux_4"
		Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_4.Size = New System.Drawing.Size(102, 13)
		Me._lblAux_4.TabIndex = 6
		Me._lblAux_4.Text = "Unid. Consumidoras"
		'
		'_lblAux_3
		'
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(163, 64)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(56, 13)
		Me._lblAux_3.TabIndex = 5
		Me._lblAux_3.Text = "Medidores"
		'
		'_lblAux_2
		'
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(62, 64)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(74, 13)
		Me._lblAux_2.TabIndex = 4
		Me._lblAux_2.Text = "Consumidores"
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(3, 102)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(62, 13)
		Me._lblAux_1.TabIndex = 13
		Me._lblAux_1.Text = "Atualizados"
		'
		'_lblAux_0
		'
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(5, 83)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(37, 13)
		Me._lblAux_0.TabIndex = 8
		Me._lblAux_0.Text = "Novos"
		'
		'_lblRegEtapa_7
		'
		Me._lblRegEtapa_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblRegEtapa_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblRegEtapa_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRegEtapa_7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblRegEtapa_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblRegEtapa.SetIndex(Me._lblRegEtapa_7, CType(7, Short))
		Me._lblRegEtapa_7.Location = New System.Drawing.Point(367, 102)
		Me._lblRegEtapa_7.Name = "_lblRegEtapa_7"
		Me._lblRegEtapa_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRegEtapa_7.Size = New System.Drawing.Size(91, 17)
		Me._lblRegEtapa_7.TabIndex = 17
		'
		'_lblRegEtapa_6
		'
		Me._lblRegEtapa_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblRegEtapa_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblRegEtapa_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRegEtapa_6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblRegEtapa_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblRegEtapa.SetIndex(Me._lblRegEtapa_6, CType(6, Short))
		Me._lblRegEtapa_6.Location = New System.Drawing.Point(367, 83)
		Me._lblRegEtapa_6.Name = "_lblRegEtapa_6"
		Me._lblRegEtapa_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRegEtapa_6.Size = New System.Drawing.Size(91, 17)
		Me._lblRegEtapa_6.TabIndex = 12
		'
		'_lblRegEtapa_5
		'
		Me._lblRegEtapa_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblRegEtapa_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblRegEtapa_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRegEtapa_5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblRegEtapa_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblRegEtapa.SetIndex(Me._lblRegEtapa_5, CType(5, Short))
		Me._lblRegEtapa_5.Location = New System.Drawing.Point(264, 102)
		Me._lblRegEtapa_5.Name = "_lblRegEtapa_5"
		Me._lblRegEtapa_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRegEtapa_5.Size = New System.Drawing.Size(91, 17)
		Me._lblRegEtapa_5.TabIndex = 16
		'
		'_lblRegEtapa_4
		'
		Me._lblRegEtapa_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblRegEtapa_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblRegEtapa_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRegEtapa_4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblRegEtapa_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblRegEtapa.SetIndex(Me._lblRegEtapa_4, CType(4, Short))
		Me._lblRegEtapa_4.Location = New System.Drawing.Point(264, 83)
		Me._lblRegEtapa_4.Name = "_lblRegEtapa_4"
		Me._lblRegEtapa_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRegEtapa_4.Size = New System.Drawing.Size(91, 17)
		Me._lblRegEtapa_4.TabIndex = 11
		'
		'_lblRegEtapa_3
		'
		Me._lblRegEtapa_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblRegEtapa_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblRegEtapa_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRegEtapa_3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblRegEtapa_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblRegEtapa.SetIndex(Me._lblRegEtapa_3, CType(3, Short))
		Me._lblRegEtapa_3.Location = New System.Drawing.Point(163, 102)
		Me._lblRegEtapa_3.Name = "_lblRegEtapa_3"
		Me._lblRegEtapa_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRegEtapa_3.Size = New System.Drawing.Size(91, 17)
		Me._lblRegEtapa_3.TabIndex = 15
		'
		'_lblRegEtapa_2
		'
		Me._lblRegEtapa_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblRegEtapa_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblRegEtapa_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRegEtapa_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblRegEtapa_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblRegEtapa.SetIndex(Me._lblRegEtapa_2, CType(2, Short))
		Me._lblRegEtapa_2.Location = New System.Drawing.Point(163, 83)
		Me._lblRegEtapa_2.Name = "_lblRegEtapa_2"
		Me._lblRegEtapa_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRegEtapa_2.Size = New System.Drawing.Size(91, 17)
		Me._lblRegEtapa_2.TabIndex = 10
		'
		'_lblRegEtapa_1
		'
		Me._lblRegEtapa_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblRegEtapa_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblRegEtapa_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRegEtapa_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblRegEtapa_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblRegEtapa.SetIndex(Me._lblRegEtapa_1, CType(1, Short))
		Me._lblRegEtapa_1.Location = New System.Drawing.Point(66, 102)
		Me._lblRegEtapa_1.Name = "_lblRegEtapa_1"
		Me._lblRegEtapa_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRegEtapa_1.Size = New System.Drawing.Size(91, 17)
		Me._lblRegEtapa_1.TabIndex = 14
		'
		'_lblRegEtapa_0
		'
		Me._lblRegEtapa_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblRegEtapa_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._lblRegEtapa_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblRegEtapa_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblRegEtapa_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblRegEtapa.SetIndex(Me._lblRegEtapa_0, CType(0, Short))
		Me._lblRegEtapa_0.Location = New System.Drawing.Point(66, 82)
		Me._lblRegEtapa_0.Name = "_lblRegEtapa_0"
		Me._lblRegEtapa_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblRegEtapa_0.Size = New System.Drawing.Size(91, 17)
		Me._lblRegEtapa_0.TabIndex = 9
		'
		'lblEtapas
		'
		Me.lblEtapas.BackColor = System.Drawing.SystemColors.Control
		Me.lblEtapas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblEtapas.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEtapas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEtapas.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblEtapas.Location = New System.Drawing.Point(3, 121)
		Me.lblEtapas.Name = "lblEtapas"
		Me.lblEtapas.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEtapas.Size = New System.Drawing.Size(455, 17)
		Me.lblEtapas.TabIndex = 18
		'
		'lblPerc
		'
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(415, 153)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 21
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(3, 137)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(455, 17)
		Me.lblInfo.TabIndex = 19
		'
		'dtpInicio
		'
		Me.dtpInicio.CustomFormat = "MM/yyyy"
		Me.dtpInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpInicio.Location = New System.Drawing.Point(519, 25)
		Me.dtpInicio.Name = "dtpInicio"
		Me.dtpInicio.Size = New System.Drawing.Size(76, 21)
		Me.dtpInicio.TabIndex = 26
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(601, 29)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(23, 13)
		Me.Label1.TabIndex = 27
		Me.Label1.Text = "até"
		'
		'btnProcessar
		'
		Me.btnProcessar.BackColor = System.Drawing.SystemColors.Control
		Me.btnProcessar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnProcessar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnProcessar.Image = CType(resources.GetObject("btnProcessar.Image"), System.Drawing.Image)
		Me.btnProcessar.Location = New System.Drawing.Point(715, 1)
		Me.btnProcessar.Name = "btnProcessar"
		Me.btnProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnProcessar.Size = New System.Drawing.Size(73, 57)
		Me.btnProcessar.TabIndex = 28
		Me.btnProcessar.Text = "P&rocessar"
		Me.btnProcessar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnProcessar.UseVisualStyleBackColor = False
		Me.btnProcessar.Visible = False
		'
		'frmImportaMelreLia
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(793, 175)
		Me.ControlBox = False
		Me.Controls.Add(Me.cmdProcessar)
		Me.Controls.Add(Me.btnProcessar)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.dtpInicio)
		Me.Controls.Add(Me.cmdLeituras)
		Me.Controls.Add(Me.fmeAux)
		Me.Controls.Add(Me.txtSequenciasOs)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.dtpFimMesAno)
		Me.Controls.Add(Me._lblAux_7)
		Me.Controls.Add(Me._lblAux_6)
		Me.Controls.Add(Me._lblAux_5)
		Me.Controls.Add(Me._lblAux_4)
		Me.Controls.Add(Me._lblAux_3)
		Me.Controls.Add(Me._lblAux_2)
		Me.Controls.Add(Me._lblAux_1)
		Me.Controls.Add(Me._lblAux_0)
		Me.Controls.Add(Me._lblRegEtapa_7)
		Me.Controls.Add(Me._lblRegEtapa_6)
		Me.Controls.Add(Me._lblRegEtapa_5)
		Me.Controls.Add(Me._lblRegEtapa_4)
		Me.Controls.Add(Me._lblRegEtapa_3)
		Me.Controls.Add(Me._lblRegEtapa_2)
		Me.Controls.Add(Me._lblRegEtapa_1)
		Me.Controls.Add(Me._lblRegEtapa_0)
		Me.Controls.Add(Me.lblEtapas)
		Me.Controls.Add(Me.lblPerc)
		Me.Controls.Add(Me.lblInfo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmImportaMelreLia"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Importação dos dados do MelreLia"
		Me.fmeAux.ResumeLayout(False)
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblRegEtapa, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
