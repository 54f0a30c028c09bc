Partial Class frmRelDuplicidadePagto
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelDuplicidadePagto))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.txtPagtoManualGrupo = New System.Windows.Forms.TextBox
        Me.txtPagtoManualVecto = New System.Windows.Forms.TextBox
        Me.txtPagtoManualPagto = New System.Windows.Forms.TextBox
        Me.txtPagtoManualAnoMes = New System.Windows.Forms.TextBox
        Me.txtPagtoManualUnid_Id = New System.Windows.Forms.TextBox
        Me.txtPagtoManualCons_Id = New System.Windows.Forms.TextBox
        Me.cmdExporta = New System.Windows.Forms.Button
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.cmdImprimir = New System.Windows.Forms.Button
        Me.cmdProcessar = New System.Windows.Forms.Button
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox
        Me.cmdLocalizaReferencia = New System.Windows.Forms.Button
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker
        Me._lblAux_0 = New System.Windows.Forms.Label
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox
        Me.cmdGravaSaldo = New System.Windows.Forms.Button
        Me.txtSaldoAnteriorContabil = New System.Windows.Forms.TextBox
        Me.txtSaldoAnteriorAberto = New System.Windows.Forms.TextBox
        Me._lblAux_4 = New System.Windows.Forms.Label
        Me._lblAux_3 = New System.Windows.Forms.Label
        Me.fmeFiltroDp = New System.Windows.Forms.GroupBox
        Me.opbDPDevolucao = New System.Windows.Forms.RadioButton
        Me.opbDPEmissao = New System.Windows.Forms.RadioButton
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox
        Me.txtMotivoCancelamento = New System.Windows.Forms.TextBox
        Me.chkCancelar = New System.Windows.Forms.CheckBox
        Me.txtPagtoManualDevolvido = New System.Windows.Forms.TextBox
        Me.txtPagtoManualNome = New System.Windows.Forms.TextBox
        Me.txtPagtoManualValor = New System.Windows.Forms.TextBox
        Me.txtPagtoManualZLC = New System.Windows.Forms.TextBox
        Me.cmdPagtoManualGrava = New System.Windows.Forms.Button
        Me.cmdPagtoManualNovo = New System.Windows.Forms.Button
        Me.cmdPagtoManualExclui = New System.Windows.Forms.Button
        Me.cmdPagtoManualBusca = New System.Windows.Forms.Button
        Me.txtPagtoManualMesAno = New System.Windows.Forms.TextBox
        Me.txtPagtoManualFatura = New System.Windows.Forms.TextBox
        Me.mfgPagtoManualDados = New AxMSFlexGridLib.AxMSFlexGrid
        Me.dtpPagtoManualDevolucao = New System.Windows.Forms.DateTimePicker
        Me._lblAux_2 = New System.Windows.Forms.Label
        Me._lblAux_1 = New System.Windows.Forms.Label
        Me._lblAux_9 = New System.Windows.Forms.Label
        Me._lblAux_7 = New System.Windows.Forms.Label
        Me._lblAux_8 = New System.Windows.Forms.Label
        Me._lblAux_10 = New System.Windows.Forms.Label
        Me._lblAux_6 = New System.Windows.Forms.Label
        Me._fmeAux_3 = New System.Windows.Forms.GroupBox
        Me.cmdArquivo = New System.Windows.Forms.Button
        Me.txtArquivo = New System.Windows.Forms.TextBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblPerc = New System.Windows.Forms.Label
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fbdDup = New System.Windows.Forms.FolderBrowserDialog
        Me._fmeAux_1.SuspendLayout()
        Me._fmeAux_2.SuspendLayout()
        Me.fmeFiltroDp.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        CType(Me.mfgPagtoManualDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fmeAux_3.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(3, 442)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(526, 17)
        Me.ProgressBar.TabIndex = 46
        '
        'txtPagtoManualGrupo
        '
        Me.txtPagtoManualGrupo.AcceptsReturn = True
        Me.txtPagtoManualGrupo.BackColor = System.Drawing.SystemColors.Control
        Me.txtPagtoManualGrupo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPagtoManualGrupo.Enabled = False
        Me.txtPagtoManualGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPagtoManualGrupo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPagtoManualGrupo.Location = New System.Drawing.Point(578, 177)
        Me.txtPagtoManualGrupo.MaxLength = 0
        Me.txtPagtoManualGrupo.Name = "txtPagtoManualGrupo"
        Me.txtPagtoManualGrupo.ReadOnly = True
        Me.txtPagtoManualGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPagtoManualGrupo.Size = New System.Drawing.Size(72, 21)
        Me.txtPagtoManualGrupo.TabIndex = 45
        Me.txtPagtoManualGrupo.TabStop = False
        Me.txtPagtoManualGrupo.Visible = False
        '
        'txtPagtoManualVecto
        '
        Me.txtPagtoManualVecto.AcceptsReturn = True
        Me.txtPagtoManualVecto.BackColor = System.Drawing.SystemColors.Control
        Me.txtPagtoManualVecto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPagtoManualVecto.Enabled = False
        Me.txtPagtoManualVecto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPagtoManualVecto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPagtoManualVecto.Location = New System.Drawing.Point(578, 153)
        Me.txtPagtoManualVecto.MaxLength = 0
        Me.txtPagtoManualVecto.Name = "txtPagtoManualVecto"
        Me.txtPagtoManualVecto.ReadOnly = True
        Me.txtPagtoManualVecto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPagtoManualVecto.Size = New System.Drawing.Size(72, 21)
        Me.txtPagtoManualVecto.TabIndex = 44
        Me.txtPagtoManualVecto.TabStop = False
        Me.txtPagtoManualVecto.Visible = False
        '
        'txtPagtoManualPagto
        '
        Me.txtPagtoManualPagto.AcceptsReturn = True
        Me.txtPagtoManualPagto.BackColor = System.Drawing.SystemColors.Control
        Me.txtPagtoManualPagto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPagtoManualPagto.Enabled = False
        Me.txtPagtoManualPagto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPagtoManualPagto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPagtoManualPagto.Location = New System.Drawing.Point(578, 129)
        Me.txtPagtoManualPagto.MaxLength = 0
        Me.txtPagtoManualPagto.Name = "txtPagtoManualPagto"
        Me.txtPagtoManualPagto.ReadOnly = True
        Me.txtPagtoManualPagto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPagtoManualPagto.Size = New System.Drawing.Size(72, 21)
        Me.txtPagtoManualPagto.TabIndex = 43
        Me.txtPagtoManualPagto.TabStop = False
        Me.txtPagtoManualPagto.Visible = False
        '
        'txtPagtoManualAnoMes
        '
        Me.txtPagtoManualAnoMes.AcceptsReturn = True
        Me.txtPagtoManualAnoMes.BackColor = System.Drawing.SystemColors.Control
        Me.txtPagtoManualAnoMes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPagtoManualAnoMes.Enabled = False
        Me.txtPagtoManualAnoMes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPagtoManualAnoMes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPagtoManualAnoMes.Location = New System.Drawing.Point(578, 105)
        Me.txtPagtoManualAnoMes.MaxLength = 0
        Me.txtPagtoManualAnoMes.Name = "txtPagtoManualAnoMes"
        Me.txtPagtoManualAnoMes.ReadOnly = True
        Me.txtPagtoManualAnoMes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPagtoManualAnoMes.Size = New System.Drawing.Size(72, 21)
        Me.txtPagtoManualAnoMes.TabIndex = 42
        Me.txtPagtoManualAnoMes.TabStop = False
        Me.txtPagtoManualAnoMes.Visible = False
        '
        'txtPagtoManualUnid_Id
        '
        Me.txtPagtoManualUnid_Id.AcceptsReturn = True
        Me.txtPagtoManualUnid_Id.BackColor = System.Drawing.SystemColors.Control
        Me.txtPagtoManualUnid_Id.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPagtoManualUnid_Id.Enabled = False
        Me.txtPagtoManualUnid_Id.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPagtoManualUnid_Id.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPagtoManualUnid_Id.Location = New System.Drawing.Point(578, 80)
        Me.txtPagtoManualUnid_Id.MaxLength = 0
        Me.txtPagtoManualUnid_Id.Name = "txtPagtoManualUnid_Id"
        Me.txtPagtoManualUnid_Id.ReadOnly = True
        Me.txtPagtoManualUnid_Id.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPagtoManualUnid_Id.Size = New System.Drawing.Size(72, 21)
        Me.txtPagtoManualUnid_Id.TabIndex = 41
        Me.txtPagtoManualUnid_Id.TabStop = False
        Me.txtPagtoManualUnid_Id.Visible = False
        '
        'txtPagtoManualCons_Id
        '
        Me.txtPagtoManualCons_Id.AcceptsReturn = True
        Me.txtPagtoManualCons_Id.BackColor = System.Drawing.SystemColors.Control
        Me.txtPagtoManualCons_Id.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPagtoManualCons_Id.Enabled = False
        Me.txtPagtoManualCons_Id.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPagtoManualCons_Id.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPagtoManualCons_Id.Location = New System.Drawing.Point(578, 55)
        Me.txtPagtoManualCons_Id.MaxLength = 0
        Me.txtPagtoManualCons_Id.Name = "txtPagtoManualCons_Id"
        Me.txtPagtoManualCons_Id.ReadOnly = True
        Me.txtPagtoManualCons_Id.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPagtoManualCons_Id.Size = New System.Drawing.Size(72, 21)
        Me.txtPagtoManualCons_Id.TabIndex = 40
        Me.txtPagtoManualCons_Id.TabStop = False
        Me.txtPagtoManualCons_Id.Visible = False
        '
        'cmdExporta
        '
        Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExporta.Image = CType(resources.GetObject("cmdExporta.Image"), System.Drawing.Image)
        Me.cmdExporta.Location = New System.Drawing.Point(317, 308)
        Me.cmdExporta.Name = "cmdExporta"
        Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExporta.Size = New System.Drawing.Size(73, 57)
        Me.cmdExporta.TabIndex = 35
        Me.cmdExporta.Text = "&Exporta CSV"
        Me.cmdExporta.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExporta.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.Location = New System.Drawing.Point(390, 308)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.TabIndex = 36
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.Location = New System.Drawing.Point(244, 308)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
        Me.cmdImprimir.TabIndex = 34
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Image = CType(resources.GetObject("cmdProcessar.Image"), System.Drawing.Image)
        Me.cmdProcessar.Location = New System.Drawing.Point(170, 308)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(73, 57)
        Me.cmdProcessar.TabIndex = 33
        Me.cmdProcessar.Text = "P&rocessar"
        Me.cmdProcessar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProcessar.UseVisualStyleBackColor = False
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.cmdLocalizaReferencia)
        Me._fmeAux_1.Controls.Add(Me.dtpMesAno)
        Me._fmeAux_1.Controls.Add(Me._lblAux_0)
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(3, 0)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(206, 49)
        Me._fmeAux_1.TabIndex = 0
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Base"
        '
        'cmdLocalizaReferencia
        '
        Me.cmdLocalizaReferencia.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizaReferencia.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizaReferencia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizaReferencia.Image = CType(resources.GetObject("cmdLocalizaReferencia.Image"), System.Drawing.Image)
        Me.cmdLocalizaReferencia.Location = New System.Drawing.Point(168, 16)
        Me.cmdLocalizaReferencia.Name = "cmdLocalizaReferencia"
        Me.cmdLocalizaReferencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizaReferencia.Size = New System.Drawing.Size(29, 26)
        Me.cmdLocalizaReferencia.TabIndex = 3
        Me.cmdLocalizaReferencia.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizaReferencia.UseVisualStyleBackColor = False
        '
        'dtpMesAno
        '
        Me.dtpMesAno.CustomFormat = "MM/yyyy"
        Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMesAno.Location = New System.Drawing.Point(84, 19)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(64, 21)
        Me.dtpMesAno.TabIndex = 2
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(5, 23)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(78, 13)
        Me._lblAux_0.TabIndex = 1
        Me._lblAux_0.Text = "Mês Ano Base:"
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.cmdGravaSaldo)
        Me._fmeAux_2.Controls.Add(Me.txtSaldoAnteriorContabil)
        Me._fmeAux_2.Controls.Add(Me.txtSaldoAnteriorAberto)
        Me._fmeAux_2.Controls.Add(Me._lblAux_4)
        Me._fmeAux_2.Controls.Add(Me._lblAux_3)
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(215, 0)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(356, 49)
        Me._fmeAux_2.TabIndex = 4
        Me._fmeAux_2.TabStop = False
        Me._fmeAux_2.Text = "Saldo Anterior"
        '
        'cmdGravaSaldo
        '
        Me.cmdGravaSaldo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravaSaldo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGravaSaldo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGravaSaldo.Image = CType(resources.GetObject("cmdGravaSaldo.Image"), System.Drawing.Image)
        Me.cmdGravaSaldo.Location = New System.Drawing.Point(325, 17)
        Me.cmdGravaSaldo.Name = "cmdGravaSaldo"
        Me.cmdGravaSaldo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGravaSaldo.Size = New System.Drawing.Size(29, 27)
        Me.cmdGravaSaldo.TabIndex = 9
        Me.cmdGravaSaldo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdGravaSaldo.UseVisualStyleBackColor = False
        '
        'txtSaldoAnteriorContabil
        '
        Me.txtSaldoAnteriorContabil.AcceptsReturn = True
        Me.txtSaldoAnteriorContabil.BackColor = System.Drawing.SystemColors.Window
        Me.txtSaldoAnteriorContabil.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSaldoAnteriorContabil.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSaldoAnteriorContabil.Location = New System.Drawing.Point(220, 20)
        Me.txtSaldoAnteriorContabil.MaxLength = 0
        Me.txtSaldoAnteriorContabil.Name = "txtSaldoAnteriorContabil"
        Me.txtSaldoAnteriorContabil.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSaldoAnteriorContabil.Size = New System.Drawing.Size(105, 21)
        Me.txtSaldoAnteriorContabil.TabIndex = 8
        Me.txtSaldoAnteriorContabil.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSaldoAnteriorAberto
        '
        Me.txtSaldoAnteriorAberto.AcceptsReturn = True
        Me.txtSaldoAnteriorAberto.BackColor = System.Drawing.SystemColors.Window
        Me.txtSaldoAnteriorAberto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSaldoAnteriorAberto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSaldoAnteriorAberto.Location = New System.Drawing.Point(53, 20)
        Me.txtSaldoAnteriorAberto.MaxLength = 0
        Me.txtSaldoAnteriorAberto.Name = "txtSaldoAnteriorAberto"
        Me.txtSaldoAnteriorAberto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSaldoAnteriorAberto.Size = New System.Drawing.Size(105, 21)
        Me.txtSaldoAnteriorAberto.TabIndex = 6
        Me.txtSaldoAnteriorAberto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(164, 25)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(50, 13)
        Me._lblAux_4.TabIndex = 7
        Me._lblAux_4.Text = "Contábil:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(3, 23)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(44, 13)
        Me._lblAux_3.TabIndex = 5
        Me._lblAux_3.Text = "Aberto:"
        '
        'fmeFiltroDp
        '
        Me.fmeFiltroDp.BackColor = System.Drawing.SystemColors.Control
        Me.fmeFiltroDp.Controls.Add(Me.opbDPDevolucao)
        Me.fmeFiltroDp.Controls.Add(Me.opbDPEmissao)
        Me.fmeFiltroDp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeFiltroDp.Location = New System.Drawing.Point(4, 304)
        Me.fmeFiltroDp.Name = "fmeFiltroDp"
        Me.fmeFiltroDp.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeFiltroDp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeFiltroDp.Size = New System.Drawing.Size(99, 61)
        Me.fmeFiltroDp.TabIndex = 30
        Me.fmeFiltroDp.TabStop = False
        Me.fmeFiltroDp.Text = "Data Busca D.P."
        '
        'opbDPDevolucao
        '
        Me.opbDPDevolucao.BackColor = System.Drawing.SystemColors.Control
        Me.opbDPDevolucao.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbDPDevolucao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbDPDevolucao.Location = New System.Drawing.Point(8, 35)
        Me.opbDPDevolucao.Name = "opbDPDevolucao"
        Me.opbDPDevolucao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbDPDevolucao.Size = New System.Drawing.Size(82, 17)
        Me.opbDPDevolucao.TabIndex = 32
        Me.opbDPDevolucao.TabStop = True
        Me.opbDPDevolucao.Text = "Devolução"
        Me.opbDPDevolucao.UseVisualStyleBackColor = False
        '
        'opbDPEmissao
        '
        Me.opbDPEmissao.BackColor = System.Drawing.SystemColors.Control
        Me.opbDPEmissao.Checked = True
        Me.opbDPEmissao.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbDPEmissao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbDPEmissao.Location = New System.Drawing.Point(7, 18)
        Me.opbDPEmissao.Name = "opbDPEmissao"
        Me.opbDPEmissao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbDPEmissao.Size = New System.Drawing.Size(84, 15)
        Me.opbDPEmissao.TabIndex = 31
        Me.opbDPEmissao.TabStop = True
        Me.opbDPEmissao.Text = "Emissão"
        Me.opbDPEmissao.UseVisualStyleBackColor = False
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.txtMotivoCancelamento)
        Me._fmeAux_0.Controls.Add(Me.chkCancelar)
        Me._fmeAux_0.Controls.Add(Me.txtPagtoManualDevolvido)
        Me._fmeAux_0.Controls.Add(Me.txtPagtoManualNome)
        Me._fmeAux_0.Controls.Add(Me.txtPagtoManualValor)
        Me._fmeAux_0.Controls.Add(Me.txtPagtoManualZLC)
        Me._fmeAux_0.Controls.Add(Me.cmdPagtoManualGrava)
        Me._fmeAux_0.Controls.Add(Me.cmdPagtoManualNovo)
        Me._fmeAux_0.Controls.Add(Me.cmdPagtoManualExclui)
        Me._fmeAux_0.Controls.Add(Me.cmdPagtoManualBusca)
        Me._fmeAux_0.Controls.Add(Me.txtPagtoManualMesAno)
        Me._fmeAux_0.Controls.Add(Me.txtPagtoManualFatura)
        Me._fmeAux_0.Controls.Add(Me.mfgPagtoManualDados)
        Me._fmeAux_0.Controls.Add(Me.dtpPagtoManualDevolucao)
        Me._fmeAux_0.Controls.Add(Me._lblAux_2)
        Me._fmeAux_0.Controls.Add(Me._lblAux_1)
        Me._fmeAux_0.Controls.Add(Me._lblAux_9)
        Me._fmeAux_0.Controls.Add(Me._lblAux_7)
        Me._fmeAux_0.Controls.Add(Me._lblAux_8)
        Me._fmeAux_0.Controls.Add(Me._lblAux_10)
        Me._fmeAux_0.Controls.Add(Me._lblAux_6)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(3, 48)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(568, 254)
        Me._fmeAux_0.TabIndex = 10
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Pagamento Manual"
        '
        'txtMotivoCancelamento
        '
        Me.txtMotivoCancelamento.Enabled = False
        Me.txtMotivoCancelamento.Location = New System.Drawing.Point(227, 98)
        Me.txtMotivoCancelamento.Name = "txtMotivoCancelamento"
        Me.txtMotivoCancelamento.Size = New System.Drawing.Size(335, 21)
        Me.txtMotivoCancelamento.TabIndex = 31
        '
        'chkCancelar
        '
        Me.chkCancelar.AutoSize = True
        Me.chkCancelar.Location = New System.Drawing.Point(36, 100)
        Me.chkCancelar.Name = "chkCancelar"
        Me.chkCancelar.Size = New System.Drawing.Size(185, 17)
        Me.chkCancelar.TabIndex = 30
        Me.chkCancelar.Text = "Cancelar - Motivo Cancelamento:"
        Me.chkCancelar.UseVisualStyleBackColor = True
        '
        'txtPagtoManualDevolvido
        '
        Me.txtPagtoManualDevolvido.AcceptsReturn = True
        Me.txtPagtoManualDevolvido.BackColor = System.Drawing.SystemColors.Window
        Me.txtPagtoManualDevolvido.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPagtoManualDevolvido.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPagtoManualDevolvido.Location = New System.Drawing.Point(450, 71)
        Me.txtPagtoManualDevolvido.MaxLength = 0
        Me.txtPagtoManualDevolvido.Name = "txtPagtoManualDevolvido"
        Me.txtPagtoManualDevolvido.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPagtoManualDevolvido.Size = New System.Drawing.Size(112, 21)
        Me.txtPagtoManualDevolvido.TabIndex = 25
        Me.txtPagtoManualDevolvido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPagtoManualNome
        '
        Me.txtPagtoManualNome.AcceptsReturn = True
        Me.txtPagtoManualNome.BackColor = System.Drawing.SystemColors.Control
        Me.txtPagtoManualNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPagtoManualNome.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPagtoManualNome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPagtoManualNome.Location = New System.Drawing.Point(46, 44)
        Me.txtPagtoManualNome.MaxLength = 0
        Me.txtPagtoManualNome.Name = "txtPagtoManualNome"
        Me.txtPagtoManualNome.ReadOnly = True
        Me.txtPagtoManualNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPagtoManualNome.Size = New System.Drawing.Size(515, 21)
        Me.txtPagtoManualNome.TabIndex = 19
        Me.txtPagtoManualNome.TabStop = False
        '
        'txtPagtoManualValor
        '
        Me.txtPagtoManualValor.AcceptsReturn = True
        Me.txtPagtoManualValor.BackColor = System.Drawing.SystemColors.Control
        Me.txtPagtoManualValor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPagtoManualValor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPagtoManualValor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPagtoManualValor.Location = New System.Drawing.Point(449, 19)
        Me.txtPagtoManualValor.MaxLength = 0
        Me.txtPagtoManualValor.Name = "txtPagtoManualValor"
        Me.txtPagtoManualValor.ReadOnly = True
        Me.txtPagtoManualValor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPagtoManualValor.Size = New System.Drawing.Size(112, 21)
        Me.txtPagtoManualValor.TabIndex = 17
        Me.txtPagtoManualValor.TabStop = False
        Me.txtPagtoManualValor.Text = "0,00"
        Me.txtPagtoManualValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPagtoManualZLC
        '
        Me.txtPagtoManualZLC.AcceptsReturn = True
        Me.txtPagtoManualZLC.BackColor = System.Drawing.SystemColors.Control
        Me.txtPagtoManualZLC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPagtoManualZLC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPagtoManualZLC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPagtoManualZLC.Location = New System.Drawing.Point(46, 71)
        Me.txtPagtoManualZLC.MaxLength = 0
        Me.txtPagtoManualZLC.Name = "txtPagtoManualZLC"
        Me.txtPagtoManualZLC.ReadOnly = True
        Me.txtPagtoManualZLC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPagtoManualZLC.Size = New System.Drawing.Size(94, 21)
        Me.txtPagtoManualZLC.TabIndex = 21
        Me.txtPagtoManualZLC.TabStop = False
        Me.txtPagtoManualZLC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdPagtoManualGrava
        '
        Me.cmdPagtoManualGrava.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPagtoManualGrava.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPagtoManualGrava.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPagtoManualGrava.Image = CType(resources.GetObject("cmdPagtoManualGrava.Image"), System.Drawing.Image)
        Me.cmdPagtoManualGrava.Location = New System.Drawing.Point(6, 193)
        Me.cmdPagtoManualGrava.Name = "cmdPagtoManualGrava"
        Me.cmdPagtoManualGrava.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPagtoManualGrava.Size = New System.Drawing.Size(29, 27)
        Me.cmdPagtoManualGrava.TabIndex = 28
        Me.cmdPagtoManualGrava.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPagtoManualGrava.UseVisualStyleBackColor = False
        '
        'cmdPagtoManualNovo
        '
        Me.cmdPagtoManualNovo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPagtoManualNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPagtoManualNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPagtoManualNovo.Image = CType(resources.GetObject("cmdPagtoManualNovo.Image"), System.Drawing.Image)
        Me.cmdPagtoManualNovo.Location = New System.Drawing.Point(6, 139)
        Me.cmdPagtoManualNovo.Name = "cmdPagtoManualNovo"
        Me.cmdPagtoManualNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPagtoManualNovo.Size = New System.Drawing.Size(29, 27)
        Me.cmdPagtoManualNovo.TabIndex = 26
        Me.cmdPagtoManualNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPagtoManualNovo.UseVisualStyleBackColor = False
        '
        'cmdPagtoManualExclui
        '
        Me.cmdPagtoManualExclui.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPagtoManualExclui.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPagtoManualExclui.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPagtoManualExclui.Image = CType(resources.GetObject("cmdPagtoManualExclui.Image"), System.Drawing.Image)
        Me.cmdPagtoManualExclui.Location = New System.Drawing.Point(6, 166)
        Me.cmdPagtoManualExclui.Name = "cmdPagtoManualExclui"
        Me.cmdPagtoManualExclui.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPagtoManualExclui.Size = New System.Drawing.Size(29, 27)
        Me.cmdPagtoManualExclui.TabIndex = 27
        Me.cmdPagtoManualExclui.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPagtoManualExclui.UseVisualStyleBackColor = False
        '
        'cmdPagtoManualBusca
        '
        Me.cmdPagtoManualBusca.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPagtoManualBusca.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPagtoManualBusca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPagtoManualBusca.Image = CType(resources.GetObject("cmdPagtoManualBusca.Image"), System.Drawing.Image)
        Me.cmdPagtoManualBusca.Location = New System.Drawing.Point(248, 16)
        Me.cmdPagtoManualBusca.Name = "cmdPagtoManualBusca"
        Me.cmdPagtoManualBusca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPagtoManualBusca.Size = New System.Drawing.Size(29, 26)
        Me.cmdPagtoManualBusca.TabIndex = 15
        Me.cmdPagtoManualBusca.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPagtoManualBusca.UseVisualStyleBackColor = False
        '
        'txtPagtoManualMesAno
        '
        Me.txtPagtoManualMesAno.AcceptsReturn = True
        Me.txtPagtoManualMesAno.BackColor = System.Drawing.SystemColors.Window
        Me.txtPagtoManualMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPagtoManualMesAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPagtoManualMesAno.Location = New System.Drawing.Point(184, 19)
        Me.txtPagtoManualMesAno.MaxLength = 0
        Me.txtPagtoManualMesAno.Name = "txtPagtoManualMesAno"
        Me.txtPagtoManualMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPagtoManualMesAno.Size = New System.Drawing.Size(60, 21)
        Me.txtPagtoManualMesAno.TabIndex = 14
        Me.txtPagtoManualMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPagtoManualFatura
        '
        Me.txtPagtoManualFatura.AcceptsReturn = True
        Me.txtPagtoManualFatura.BackColor = System.Drawing.SystemColors.Window
        Me.txtPagtoManualFatura.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPagtoManualFatura.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPagtoManualFatura.Location = New System.Drawing.Point(46, 19)
        Me.txtPagtoManualFatura.MaxLength = 0
        Me.txtPagtoManualFatura.Name = "txtPagtoManualFatura"
        Me.txtPagtoManualFatura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPagtoManualFatura.Size = New System.Drawing.Size(82, 21)
        Me.txtPagtoManualFatura.TabIndex = 12
        Me.txtPagtoManualFatura.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'mfgPagtoManualDados
        '
        Me.mfgPagtoManualDados.Location = New System.Drawing.Point(38, 125)
        Me.mfgPagtoManualDados.Name = "mfgPagtoManualDados"
        Me.mfgPagtoManualDados.OcxState = CType(resources.GetObject("mfgPagtoManualDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgPagtoManualDados.Size = New System.Drawing.Size(524, 124)
        Me.mfgPagtoManualDados.TabIndex = 29
        '
        'dtpPagtoManualDevolucao
        '
        Me.dtpPagtoManualDevolucao.CustomFormat = "dd/MM/yyyy"
        Me.dtpPagtoManualDevolucao.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPagtoManualDevolucao.Location = New System.Drawing.Point(227, 71)
        Me.dtpPagtoManualDevolucao.Name = "dtpPagtoManualDevolucao"
        Me.dtpPagtoManualDevolucao.Size = New System.Drawing.Size(78, 21)
        Me.dtpPagtoManualDevolucao.TabIndex = 23
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(146, 74)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(75, 13)
        Me._lblAux_2.TabIndex = 22
        Me._lblAux_2.Text = "Devolvido em:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(360, 74)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(84, 13)
        Me._lblAux_1.TabIndex = 24
        Me._lblAux_1.Text = "Valor devolvido:"
        '
        '_lblAux_9
        '
        Me._lblAux_9.AutoSize = True
        Me._lblAux_9.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
        Me._lblAux_9.Location = New System.Drawing.Point(6, 48)
        Me._lblAux_9.Name = "_lblAux_9"
        Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_9.Size = New System.Drawing.Size(38, 13)
        Me._lblAux_9.TabIndex = 18
        Me._lblAux_9.Text = "Nome:"
        '
        '_lblAux_7
        '
        Me._lblAux_7.AutoSize = True
        Me._lblAux_7.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
        Me._lblAux_7.Location = New System.Drawing.Point(419, 23)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(35, 13)
        Me._lblAux_7.TabIndex = 16
        Me._lblAux_7.Text = "Valor:"
        '
        '_lblAux_8
        '
        Me._lblAux_8.AutoSize = True
        Me._lblAux_8.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(6, 74)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(41, 13)
        Me._lblAux_8.TabIndex = 20
        Me._lblAux_8.Text = "Z.L.C.:"
        '
        '_lblAux_10
        '
        Me._lblAux_10.AutoSize = True
        Me._lblAux_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
        Me._lblAux_10.Location = New System.Drawing.Point(134, 23)
        Me._lblAux_10.Name = "_lblAux_10"
        Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_10.Size = New System.Drawing.Size(53, 13)
        Me._lblAux_10.TabIndex = 13
        Me._lblAux_10.Text = "Mês/Ano:"
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(6, 23)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(43, 13)
        Me._lblAux_6.TabIndex = 11
        Me._lblAux_6.Text = "Fatura:"
        '
        '_fmeAux_3
        '
        Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_3.Controls.Add(Me.cmdArquivo)
        Me._fmeAux_3.Controls.Add(Me.txtArquivo)
        Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
        Me._fmeAux_3.Location = New System.Drawing.Point(3, 367)
        Me._fmeAux_3.Name = "_fmeAux_3"
        Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_3.Size = New System.Drawing.Size(568, 57)
        Me._fmeAux_3.TabIndex = 37
        Me._fmeAux_3.TabStop = False
        Me._fmeAux_3.Text = "Arquivo"
        '
        'cmdArquivo
        '
        Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
        Me.cmdArquivo.Location = New System.Drawing.Point(535, 22)
        Me.cmdArquivo.Name = "cmdArquivo"
        Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
        Me.cmdArquivo.TabIndex = 39
        Me.cmdArquivo.TabStop = False
        Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdArquivo.UseVisualStyleBackColor = False
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Window
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(8, 24)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(525, 21)
        Me.txtArquivo.TabIndex = 38
        Me.txtArquivo.TabStop = False
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(3, 426)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(568, 17)
        Me.lblInfo.TabIndex = 48
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(528, 442)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 47
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmRelDuplicidadePagto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(575, 461)
        Me.ControlBox = False
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.txtPagtoManualGrupo)
        Me.Controls.Add(Me.txtPagtoManualVecto)
        Me.Controls.Add(Me.txtPagtoManualPagto)
        Me.Controls.Add(Me.txtPagtoManualAnoMes)
        Me.Controls.Add(Me.txtPagtoManualUnid_Id)
        Me.Controls.Add(Me.txtPagtoManualCons_Id)
        Me.Controls.Add(Me.cmdExporta)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me._fmeAux_2)
        Me.Controls.Add(Me.fmeFiltroDp)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me._fmeAux_3)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRelDuplicidadePagto"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório de duplicidade de pagamento"
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_1.PerformLayout()
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_2.PerformLayout()
        Me.fmeFiltroDp.ResumeLayout(False)
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        CType(Me.mfgPagtoManualDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me._fmeAux_3.ResumeLayout(False)
        Me._fmeAux_3.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
#End Region 
End Class
