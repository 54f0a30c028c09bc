Partial Class frmRecMan
	Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecMan))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
		Me.Line1 = New Microsoft.VisualBasic.PowerPacks.LineShape
		Me.fmeMotivo = New System.Windows.Forms.Panel
		Me._fmeAux_4 = New System.Windows.Forms.GroupBox
		Me.cmbMotivoBaixa = New System.Windows.Forms.ComboBox
		Me.txtMotivo = New System.Windows.Forms.TextBox
		Me._lblAux_11 = New System.Windows.Forms.Label
		Me.mfgReimprimir = New AxMSFlexGridLib.AxMSFlexGrid
		Me.fmeSenha = New System.Windows.Forms.Panel
		Me._fmeAux_3 = New System.Windows.Forms.GroupBox
		Me.cmbUsuario = New System.Windows.Forms.ComboBox
		Me.txtSenha = New System.Windows.Forms.TextBox
		Me._lblAux_10 = New System.Windows.Forms.Label
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox
		Me.cmdEstornaLote = New System.Windows.Forms.Button
		Me.cmdLocalizarValorFatura = New System.Windows.Forms.Button
		Me.txtBarra = New System.Windows.Forms.TextBox
		Me.txtFatura = New System.Windows.Forms.TextBox
		Me.opbFaturas = New System.Windows.Forms.RadioButton
		Me.opbCodBarras = New System.Windows.Forms.RadioButton
		Me.dtpPagamento = New System.Windows.Forms.DateTimePicker
		Me.cmbBancos = New System.Windows.Forms.ComboBox
		Me.txtMesAno = New System.Windows.Forms.TextBox
		Me.cmdReceber = New System.Windows.Forms.Button
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox
		Me.txtUnidId = New System.Windows.Forms.TextBox
		Me.txtConsId = New System.Windows.Forms.TextBox
		Me.txtVenc = New System.Windows.Forms.TextBox
		Me.txtZLC = New System.Windows.Forms.TextBox
		Me.txtMAno = New System.Windows.Forms.TextBox
		Me.txtNf = New System.Windows.Forms.TextBox
		Me.txtNome = New System.Windows.Forms.TextBox
		Me.txtValor = New System.Windows.Forms.TextBox
		Me._lblAux_6 = New System.Windows.Forms.Label
		Me._lblAux_3 = New System.Windows.Forms.Label
		Me._lblAux_4 = New System.Windows.Forms.Label
		Me._lblAux_7 = New System.Windows.Forms.Label
		Me._lblAux_5 = New System.Windows.Forms.Label
		Me._fmeAux_2 = New System.Windows.Forms.GroupBox
		Me.cmdReimprimir = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.txtTotReg = New System.Windows.Forms.TextBox
		Me.txtValTot = New System.Windows.Forms.TextBox
		Me.cmdSalvar = New System.Windows.Forms.Button
		Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid
		Me._lblAux_8 = New System.Windows.Forms.Label
		Me._lblAux_9 = New System.Windows.Forms.Label
		Me.cmdDel = New System.Windows.Forms.Button
		Me.cmdImp = New System.Windows.Forms.Button
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.fmelocaliza = New System.Windows.Forms.Panel()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.lswfaturas = New System.Windows.Forms.ListView()
		Me.opbTodas = New System.Windows.Forms.RadioButton()
		Me.opbEmAberta = New System.Windows.Forms.RadioButton()
		Me.txtvalorlocaliza = New System.Windows.Forms.TextBox()
		Me.cmdLocalizar = New System.Windows.Forms.Button()
		Me.Button1 = New System.Windows.Forms.Button()
		Me.fmeMotivo.SuspendLayout()
		Me._fmeAux_4.SuspendLayout()
		CType(Me.mfgReimprimir, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fmeSenha.SuspendLayout()
		Me._fmeAux_3.SuspendLayout()
		Me._fmeAux_0.SuspendLayout()
		Me._fmeAux_1.SuspendLayout()
		Me._fmeAux_2.SuspendLayout()
		CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fmelocaliza.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.SuspendLayout()
		'
		'ShapeContainer1
		'
		Me.ShapeContainer1.Location = New System.Drawing.Point(0, 14)
		Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
		Me.ShapeContainer1.Name = "ShapeContainer1"
		Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.Line1})
		Me.ShapeContainer1.Size = New System.Drawing.Size(926, 99)
		Me.ShapeContainer1.TabIndex = 47
		Me.ShapeContainer1.TabStop = False
		'
		'Line1
		'
		Me.Line1.BorderColor = System.Drawing.SystemColors.InactiveCaption
		Me.Line1.BorderWidth = 3
		Me.Line1.Name = "Line1"
		Me.Line1.X1 = 0
		Me.Line1.X2 = 926
		Me.Line1.Y1 = 33
		Me.Line1.Y2 = 33
		'
		'fmeMotivo
		'
		Me.fmeMotivo.BackColor = System.Drawing.SystemColors.ActiveCaption
		Me.fmeMotivo.Controls.Add(Me._fmeAux_4)
		Me.fmeMotivo.Controls.Add(Me._lblAux_11)
		Me.fmeMotivo.Cursor = System.Windows.Forms.Cursors.Default
		Me.fmeMotivo.Enabled = False
		Me.fmeMotivo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeMotivo.Location = New System.Drawing.Point(954, 135)
		Me.fmeMotivo.Name = "fmeMotivo"
		Me.fmeMotivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeMotivo.Size = New System.Drawing.Size(472, 120)
		Me.fmeMotivo.TabIndex = 40
		Me.fmeMotivo.Visible = False
		'
		'_fmeAux_4
		'
		Me._fmeAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_4.Controls.Add(Me.cmbMotivoBaixa)
		Me._fmeAux_4.Controls.Add(Me.txtMotivo)
		Me._fmeAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_4, CType(4, Short))
		Me._fmeAux_4.Location = New System.Drawing.Point(21, 32)
		Me._fmeAux_4.Name = "_fmeAux_4"
		Me._fmeAux_4.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_4.Size = New System.Drawing.Size(426, 73)
		Me._fmeAux_4.TabIndex = 42
		Me._fmeAux_4.TabStop = False
		'
		'cmbMotivoBaixa
		'
		Me.cmbMotivoBaixa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbMotivoBaixa.FormattingEnabled = True
		Me.cmbMotivoBaixa.ItemHeight = 13
		Me.cmbMotivoBaixa.Items.AddRange(New Object() {"Débito", "Crédito", "Pix", "Pix Itaú", "Pix Caixa", "Pix Sicoob", "Pix Santander", "Pix Banco do Brasil", "Pix Bradesco", "Depósito", "Depósito Itaú", "Depósito Caixa", "Depósito Sicoob", "Depósito Santander", "Depósito Banco do Brasil", "Depósito Bradesco", "Pendente de Análise", "Consumo Próprio", "Baixas Contábeis", "Cartão Bradesco", "Baixa Acordo Judicial", "Duplicidade"})
		Me.cmbMotivoBaixa.Location = New System.Drawing.Point(13, 12)
		Me.cmbMotivoBaixa.Name = "cmbMotivoBaixa"
		Me.cmbMotivoBaixa.Size = New System.Drawing.Size(399, 21)
		Me.cmbMotivoBaixa.TabIndex = 44
		'
		'txtMotivo
		'
		Me.txtMotivo.AcceptsReturn = True
		Me.txtMotivo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtMotivo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMotivo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMotivo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMotivo.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtMotivo.Location = New System.Drawing.Point(13, 43)
		Me.txtMotivo.MaxLength = 0
		Me.txtMotivo.Name = "txtMotivo"
		Me.txtMotivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMotivo.Size = New System.Drawing.Size(399, 23)
		Me.txtMotivo.TabIndex = 43
		Me.txtMotivo.Text = "Crédito"
		Me.txtMotivo.Visible = False
		'
		'_lblAux_11
		'
		Me._lblAux_11.AutoSize = True
		Me._lblAux_11.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_11.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
		Me._lblAux_11.Location = New System.Drawing.Point(5, 3)
		Me._lblAux_11.Name = "_lblAux_11"
		Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_11.Size = New System.Drawing.Size(464, 23)
		Me._lblAux_11.TabIndex = 41
		Me._lblAux_11.Text = "               Selecione  o Motivo da Baixa               "
		'
		'mfgReimprimir
		'
		Me.mfgReimprimir.Location = New System.Drawing.Point(954, 448)
		Me.mfgReimprimir.Name = "mfgReimprimir"
		Me.mfgReimprimir.OcxState = CType(resources.GetObject("mfgReimprimir.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgReimprimir.Size = New System.Drawing.Size(590, 100)
		Me.mfgReimprimir.TabIndex = 44
		'
		'fmeSenha
		'
		Me.fmeSenha.BackColor = System.Drawing.SystemColors.ActiveCaption
		Me.fmeSenha.Controls.Add(Me._fmeAux_3)
		Me.fmeSenha.Controls.Add(Me._lblAux_10)
		Me.fmeSenha.Cursor = System.Windows.Forms.Cursors.Default
		Me.fmeSenha.Enabled = False
		Me.fmeSenha.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeSenha.Location = New System.Drawing.Point(954, 1)
		Me.fmeSenha.Name = "fmeSenha"
		Me.fmeSenha.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeSenha.Size = New System.Drawing.Size(474, 120)
		Me.fmeSenha.TabIndex = 35
		Me.fmeSenha.Visible = False
		'
		'_fmeAux_3
		'
		Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_3.Controls.Add(Me.cmbUsuario)
		Me._fmeAux_3.Controls.Add(Me.txtSenha)
		Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
		Me._fmeAux_3.Location = New System.Drawing.Point(21, 32)
		Me._fmeAux_3.Name = "_fmeAux_3"
		Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_3.Size = New System.Drawing.Size(429, 73)
		Me._fmeAux_3.TabIndex = 37
		Me._fmeAux_3.TabStop = False
		'
		'cmbUsuario
		'
		Me.cmbUsuario.BackColor = System.Drawing.SystemColors.Window
		Me.cmbUsuario.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbUsuario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbUsuario.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbUsuario.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbUsuario.Location = New System.Drawing.Point(22, 9)
		Me.cmbUsuario.Name = "cmbUsuario"
		Me.cmbUsuario.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbUsuario.Size = New System.Drawing.Size(404, 24)
		Me.cmbUsuario.TabIndex = 38
		'
		'txtSenha
		'
		Me.txtSenha.AcceptsReturn = True
		Me.txtSenha.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtSenha.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSenha.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSenha.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSenha.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtSenha.Location = New System.Drawing.Point(23, 39)
		Me.txtSenha.MaxLength = 0
		Me.txtSenha.Name = "txtSenha"
		Me.txtSenha.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtSenha.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSenha.Size = New System.Drawing.Size(403, 23)
		Me.txtSenha.TabIndex = 39
		'
		'_lblAux_10
		'
		Me._lblAux_10.AutoSize = True
		Me._lblAux_10.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_10.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
		Me._lblAux_10.Location = New System.Drawing.Point(3, 3)
		Me._lblAux_10.Name = "_lblAux_10"
		Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_10.Size = New System.Drawing.Size(469, 23)
		Me._lblAux_10.TabIndex = 36
		Me._lblAux_10.Text = "         Digitar Senha para baixar esta fatura         "
		Me._lblAux_10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_fmeAux_0
		'
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.cmdEstornaLote)
		Me._fmeAux_0.Controls.Add(Me.cmdLocalizarValorFatura)
		Me._fmeAux_0.Controls.Add(Me.txtBarra)
		Me._fmeAux_0.Controls.Add(Me.txtFatura)
		Me._fmeAux_0.Controls.Add(Me.opbFaturas)
		Me._fmeAux_0.Controls.Add(Me.opbCodBarras)
		Me._fmeAux_0.Controls.Add(Me.dtpPagamento)
		Me._fmeAux_0.Controls.Add(Me.cmbBancos)
		Me._fmeAux_0.Controls.Add(Me.txtMesAno)
		Me._fmeAux_0.Controls.Add(Me.cmdReceber)
		Me._fmeAux_0.Controls.Add(Me._lblAux_1)
		Me._fmeAux_0.Controls.Add(Me._lblAux_0)
		Me._fmeAux_0.Controls.Add(Me._lblAux_2)
		Me._fmeAux_0.Controls.Add(Me.ShapeContainer1)
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(6, 1)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(926, 113)
		Me._fmeAux_0.TabIndex = 0
		Me._fmeAux_0.TabStop = False
		Me._fmeAux_0.Text = "Fatura/Cod.Barra"
		'
		'cmdEstornaLote
		'
		Me.cmdEstornaLote.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEstornaLote.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEstornaLote.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEstornaLote.Image = CType(resources.GetObject("cmdEstornaLote.Image"), System.Drawing.Image)
		Me.cmdEstornaLote.Location = New System.Drawing.Point(849, 53)
		Me.cmdEstornaLote.Name = "cmdEstornaLote"
		Me.cmdEstornaLote.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEstornaLote.Size = New System.Drawing.Size(73, 57)
		Me.cmdEstornaLote.TabIndex = 46
		Me.cmdEstornaLote.TabStop = False
		Me.cmdEstornaLote.Text = "Estorno"
		Me.cmdEstornaLote.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdEstornaLote.UseVisualStyleBackColor = False
		'
		'cmdLocalizarValorFatura
		'
		Me.cmdLocalizarValorFatura.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizarValorFatura.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizarValorFatura.Enabled = False
		Me.cmdLocalizarValorFatura.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizarValorFatura.Image = CType(resources.GetObject("cmdLocalizarValorFatura.Image"), System.Drawing.Image)
		Me.cmdLocalizarValorFatura.Location = New System.Drawing.Point(701, 53)
		Me.cmdLocalizarValorFatura.Name = "cmdLocalizarValorFatura"
		Me.cmdLocalizarValorFatura.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizarValorFatura.Size = New System.Drawing.Size(73, 57)
		Me.cmdLocalizarValorFatura.TabIndex = 45
		Me.cmdLocalizarValorFatura.Text = "&Valor Fatura"
		Me.cmdLocalizarValorFatura.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizarValorFatura.UseVisualStyleBackColor = False
		'
		'txtBarra
		'
		Me.txtBarra.AcceptsReturn = True
		Me.txtBarra.BackColor = System.Drawing.SystemColors.Window
		Me.txtBarra.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBarra.Enabled = False
		Me.txtBarra.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBarra.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBarra.Location = New System.Drawing.Point(3, 78)
		Me.txtBarra.MaxLength = 0
		Me.txtBarra.Name = "txtBarra"
		Me.txtBarra.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBarra.Size = New System.Drawing.Size(503, 23)
		Me.txtBarra.TabIndex = 7
		Me.txtBarra.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtBarra.Visible = False
		'
		'txtFatura
		'
		Me.txtFatura.AcceptsReturn = True
		Me.txtFatura.BackColor = System.Drawing.SystemColors.Window
		Me.txtFatura.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFatura.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFatura.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFatura.Location = New System.Drawing.Point(511, 78)
		Me.txtFatura.MaxLength = 0
		Me.txtFatura.Name = "txtFatura"
		Me.txtFatura.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFatura.Size = New System.Drawing.Size(100, 23)
		Me.txtFatura.TabIndex = 8
		Me.txtFatura.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'opbFaturas
		'
		Me.opbFaturas.BackColor = System.Drawing.SystemColors.Control
		Me.opbFaturas.Checked = True
		Me.opbFaturas.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbFaturas.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbFaturas.Location = New System.Drawing.Point(511, 59)
		Me.opbFaturas.Name = "opbFaturas"
		Me.opbFaturas.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbFaturas.Size = New System.Drawing.Size(86, 16)
		Me.opbFaturas.TabIndex = 6
		Me.opbFaturas.TabStop = True
		Me.opbFaturas.Text = "Fatura:"
		Me.opbFaturas.UseVisualStyleBackColor = False
		'
		'opbCodBarras
		'
		Me.opbCodBarras.BackColor = System.Drawing.SystemColors.Control
		Me.opbCodBarras.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbCodBarras.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbCodBarras.Location = New System.Drawing.Point(3, 60)
		Me.opbCodBarras.Name = "opbCodBarras"
		Me.opbCodBarras.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbCodBarras.Size = New System.Drawing.Size(86, 15)
		Me.opbCodBarras.TabIndex = 5
		Me.opbCodBarras.Text = "Cód.Barras:"
		Me.opbCodBarras.UseVisualStyleBackColor = False
		Me.opbCodBarras.Visible = False
		'
		'dtpPagamento
		'
		Me.dtpPagamento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpPagamento.Location = New System.Drawing.Point(782, 17)
		Me.dtpPagamento.Name = "dtpPagamento"
		Me.dtpPagamento.Size = New System.Drawing.Size(103, 21)
		Me.dtpPagamento.TabIndex = 4
		'
		'cmbBancos
		'
		Me.cmbBancos.BackColor = System.Drawing.SystemColors.Window
		Me.cmbBancos.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbBancos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbBancos.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbBancos.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbBancos.Location = New System.Drawing.Point(41, 13)
		Me.cmbBancos.Name = "cmbBancos"
		Me.cmbBancos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbBancos.Size = New System.Drawing.Size(521, 27)
		Me.cmbBancos.TabIndex = 2
		'
		'txtMesAno
		'
		Me.txtMesAno.AcceptsReturn = True
		Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
		Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMesAno.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMesAno.Location = New System.Drawing.Point(618, 78)
		Me.txtMesAno.MaxLength = 0
		Me.txtMesAno.Name = "txtMesAno"
		Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMesAno.Size = New System.Drawing.Size(77, 23)
		Me.txtMesAno.TabIndex = 10
		Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'cmdReceber
		'
		Me.cmdReceber.BackColor = System.Drawing.SystemColors.Control
		Me.cmdReceber.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdReceber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReceber.Image = CType(resources.GetObject("cmdReceber.Image"), System.Drawing.Image)
		Me.cmdReceber.Location = New System.Drawing.Point(775, 53)
		Me.cmdReceber.Name = "cmdReceber"
		Me.cmdReceber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReceber.Size = New System.Drawing.Size(73, 57)
		Me.cmdReceber.TabIndex = 11
		Me.cmdReceber.Text = "&Receber"
		Me.cmdReceber.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdReceber.UseVisualStyleBackColor = False
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(706, 20)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(65, 13)
		Me._lblAux_1.TabIndex = 3
		Me._lblAux_1.Text = "Pagamento:"
		'
		'_lblAux_0
		'
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(6, 20)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(40, 13)
		Me._lblAux_0.TabIndex = 1
		Me._lblAux_0.Text = "Banco:"
		'
		'_lblAux_2
		'
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(621, 59)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(53, 13)
		Me._lblAux_2.TabIndex = 9
		Me._lblAux_2.Text = "Mês/Ano:"
		'
		'_fmeAux_1
		'
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.txtUnidId)
		Me._fmeAux_1.Controls.Add(Me.txtConsId)
		Me._fmeAux_1.Controls.Add(Me.txtVenc)
		Me._fmeAux_1.Controls.Add(Me.txtZLC)
		Me._fmeAux_1.Controls.Add(Me.txtMAno)
		Me._fmeAux_1.Controls.Add(Me.txtNf)
		Me._fmeAux_1.Controls.Add(Me.txtNome)
		Me._fmeAux_1.Controls.Add(Me.txtValor)
		Me._fmeAux_1.Controls.Add(Me._lblAux_6)
		Me._fmeAux_1.Controls.Add(Me._lblAux_3)
		Me._fmeAux_1.Controls.Add(Me._lblAux_4)
		Me._fmeAux_1.Controls.Add(Me._lblAux_7)
		Me._fmeAux_1.Controls.Add(Me._lblAux_5)
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(6, 116)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(926, 76)
		Me._fmeAux_1.TabIndex = 12
		Me._fmeAux_1.TabStop = False
		Me._fmeAux_1.Text = "Dados da Fatura"
		'
		'txtUnidId
		'
		Me.txtUnidId.AcceptsReturn = True
		Me.txtUnidId.BackColor = System.Drawing.SystemColors.Control
		Me.txtUnidId.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUnidId.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUnidId.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUnidId.Location = New System.Drawing.Point(245, 46)
		Me.txtUnidId.MaxLength = 0
		Me.txtUnidId.Name = "txtUnidId"
		Me.txtUnidId.ReadOnly = True
		Me.txtUnidId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUnidId.Size = New System.Drawing.Size(19, 21)
		Me.txtUnidId.TabIndex = 48
		Me.txtUnidId.TabStop = False
		Me.txtUnidId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtUnidId.Visible = False
		'
		'txtConsId
		'
		Me.txtConsId.AcceptsReturn = True
		Me.txtConsId.BackColor = System.Drawing.SystemColors.Control
		Me.txtConsId.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConsId.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtConsId.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConsId.Location = New System.Drawing.Point(225, 46)
		Me.txtConsId.MaxLength = 0
		Me.txtConsId.Name = "txtConsId"
		Me.txtConsId.ReadOnly = True
		Me.txtConsId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConsId.Size = New System.Drawing.Size(19, 21)
		Me.txtConsId.TabIndex = 47
		Me.txtConsId.TabStop = False
		Me.txtConsId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtConsId.Visible = False
		'
		'txtVenc
		'
		Me.txtVenc.AcceptsReturn = True
		Me.txtVenc.BackColor = System.Drawing.SystemColors.Control
		Me.txtVenc.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVenc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtVenc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVenc.Location = New System.Drawing.Point(589, 46)
		Me.txtVenc.MaxLength = 0
		Me.txtVenc.Name = "txtVenc"
		Me.txtVenc.ReadOnly = True
		Me.txtVenc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVenc.Size = New System.Drawing.Size(106, 21)
		Me.txtVenc.TabIndex = 19
		Me.txtVenc.TabStop = False
		Me.txtVenc.Text = "00/00/0000"
		Me.txtVenc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtZLC
		'
		Me.txtZLC.AcceptsReturn = True
		Me.txtZLC.BackColor = System.Drawing.SystemColors.Control
		Me.txtZLC.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZLC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtZLC.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZLC.Location = New System.Drawing.Point(391, 46)
		Me.txtZLC.MaxLength = 0
		Me.txtZLC.Name = "txtZLC"
		Me.txtZLC.ReadOnly = True
		Me.txtZLC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZLC.Size = New System.Drawing.Size(115, 21)
		Me.txtZLC.TabIndex = 21
		Me.txtZLC.TabStop = False
		Me.txtZLC.Text = "000.00.000000"
		Me.txtZLC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtMAno
		'
		Me.txtMAno.AcceptsReturn = True
		Me.txtMAno.BackColor = System.Drawing.SystemColors.Control
		Me.txtMAno.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMAno.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMAno.Location = New System.Drawing.Point(157, 46)
		Me.txtMAno.MaxLength = 0
		Me.txtMAno.Name = "txtMAno"
		Me.txtMAno.ReadOnly = True
		Me.txtMAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMAno.Size = New System.Drawing.Size(64, 21)
		Me.txtMAno.TabIndex = 17
		Me.txtMAno.TabStop = False
		Me.txtMAno.Text = "00/0000"
		Me.txtMAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtNf
		'
		Me.txtNf.AcceptsReturn = True
		Me.txtNf.BackColor = System.Drawing.SystemColors.Control
		Me.txtNf.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNf.Location = New System.Drawing.Point(56, 46)
		Me.txtNf.MaxLength = 0
		Me.txtNf.Name = "txtNf"
		Me.txtNf.ReadOnly = True
		Me.txtNf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNf.Size = New System.Drawing.Size(99, 21)
		Me.txtNf.TabIndex = 16
		Me.txtNf.TabStop = False
		Me.txtNf.Text = "0000000000000"
		Me.txtNf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNome
		'
		Me.txtNome.AcceptsReturn = True
		Me.txtNome.BackColor = System.Drawing.SystemColors.Control
		Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNome.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNome.Location = New System.Drawing.Point(51, 19)
		Me.txtNome.MaxLength = 0
		Me.txtNome.Name = "txtNome"
		Me.txtNome.ReadOnly = True
		Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNome.Size = New System.Drawing.Size(858, 21)
		Me.txtNome.TabIndex = 14
		Me.txtNome.TabStop = False
		'
		'txtValor
		'
		Me.txtValor.AcceptsReturn = True
		Me.txtValor.BackColor = System.Drawing.SystemColors.Control
		Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtValor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtValor.Location = New System.Drawing.Point(797, 46)
		Me.txtValor.MaxLength = 0
		Me.txtValor.Name = "txtValor"
		Me.txtValor.ReadOnly = True
		Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtValor.Size = New System.Drawing.Size(112, 21)
		Me.txtValor.TabIndex = 23
		Me.txtValor.TabStop = False
		Me.txtValor.Text = "0,00"
		Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblAux_6
		'
		Me._lblAux_6.AutoSize = True
		Me._lblAux_6.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
		Me._lblAux_6.Location = New System.Drawing.Point(7, 50)
		Me._lblAux_6.Name = "_lblAux_6"
		Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_6.Size = New System.Drawing.Size(43, 13)
		Me._lblAux_6.TabIndex = 15
		Me._lblAux_6.Text = "Fatura:"
		'
		'_lblAux_3
		'
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(517, 50)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(66, 13)
		Me._lblAux_3.TabIndex = 18
		Me._lblAux_3.Text = "Vencimento:"
		'
		'_lblAux_4
		'
		Me._lblAux_4.AutoSize = True
		Me._lblAux_4.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
		Me._lblAux_4.Location = New System.Drawing.Point(719, 50)
		Me._lblAux_4.Name = "_lblAux_4"
		Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_4.Size = New System.Drawing.Size(72, 13)
		Me._lblAux_4.TabIndex = 22
		Me._lblAux_4.Text = "a Pagar (R$):"
		'
		'_lblAux_7
		'
		Me._lblAux_7.AutoSize = True
		Me._lblAux_7.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
		Me._lblAux_7.Location = New System.Drawing.Point(344, 50)
		Me._lblAux_7.Name = "_lblAux_7"
		Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_7.Size = New System.Drawing.Size(41, 13)
		Me._lblAux_7.TabIndex = 20
		Me._lblAux_7.Text = "Z.L.C.:"
		'
		'_lblAux_5
		'
		Me._lblAux_5.AutoSize = True
		Me._lblAux_5.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
		Me._lblAux_5.Location = New System.Drawing.Point(7, 23)
		Me._lblAux_5.Name = "_lblAux_5"
		Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_5.Size = New System.Drawing.Size(38, 13)
		Me._lblAux_5.TabIndex = 13
		Me._lblAux_5.Text = "Nome:"
		'
		'_fmeAux_2
		'
		Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_2.Controls.Add(Me.cmdReimprimir)
		Me._fmeAux_2.Controls.Add(Me.cmdFechar)
		Me._fmeAux_2.Controls.Add(Me.txtTotReg)
		Me._fmeAux_2.Controls.Add(Me.txtValTot)
		Me._fmeAux_2.Controls.Add(Me.cmdSalvar)
		Me._fmeAux_2.Controls.Add(Me.mfgDados)
		Me._fmeAux_2.Controls.Add(Me._lblAux_8)
		Me._fmeAux_2.Controls.Add(Me._lblAux_9)
		Me._fmeAux_2.Controls.Add(Me.cmdDel)
		Me._fmeAux_2.Controls.Add(Me.cmdImp)
		Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
		Me._fmeAux_2.Location = New System.Drawing.Point(9, 198)
		Me._fmeAux_2.Name = "_fmeAux_2"
		Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_2.Size = New System.Drawing.Size(923, 330)
		Me._fmeAux_2.TabIndex = 24
		Me._fmeAux_2.TabStop = False
		Me._fmeAux_2.Text = "Faturas"
		'
		'cmdReimprimir
		'
		Me.cmdReimprimir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdReimprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdReimprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReimprimir.Image = CType(resources.GetObject("cmdReimprimir.Image"), System.Drawing.Image)
		Me.cmdReimprimir.Location = New System.Drawing.Point(845, 146)
		Me.cmdReimprimir.Name = "cmdReimprimir"
		Me.cmdReimprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReimprimir.Size = New System.Drawing.Size(73, 57)
		Me.cmdReimprimir.TabIndex = 28
		Me.cmdReimprimir.TabStop = False
		Me.cmdReimprimir.Text = "&Reimprimir"
		Me.cmdReimprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdReimprimir.UseVisualStyleBackColor = False
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
		Me.cmdFechar.Location = New System.Drawing.Point(845, 271)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
		Me.cmdFechar.TabIndex = 30
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'txtTotReg
		'
		Me.txtTotReg.AcceptsReturn = True
		Me.txtTotReg.BackColor = System.Drawing.SystemColors.Menu
		Me.txtTotReg.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTotReg.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTotReg.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTotReg.Location = New System.Drawing.Point(586, 290)
		Me.txtTotReg.MaxLength = 0
		Me.txtTotReg.Name = "txtTotReg"
		Me.txtTotReg.ReadOnly = True
		Me.txtTotReg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTotReg.Size = New System.Drawing.Size(121, 23)
		Me.txtTotReg.TabIndex = 32
		Me.txtTotReg.TabStop = False
		Me.txtTotReg.Text = "0"
		Me.txtTotReg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtValTot
		'
		Me.txtValTot.AcceptsReturn = True
		Me.txtValTot.BackColor = System.Drawing.SystemColors.Menu
		Me.txtValTot.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtValTot.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtValTot.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtValTot.Location = New System.Drawing.Point(713, 290)
		Me.txtValTot.MaxLength = 0
		Me.txtValTot.Name = "txtValTot"
		Me.txtValTot.ReadOnly = True
		Me.txtValTot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtValTot.Size = New System.Drawing.Size(121, 23)
		Me.txtValTot.TabIndex = 34
		Me.txtValTot.TabStop = False
		Me.txtValTot.Text = "0,00"
		Me.txtValTot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cmdSalvar
		'
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Image = My.Resources.Resources.accept
		Me.cmdSalvar.Location = New System.Drawing.Point(845, 209)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(73, 57)
		Me.cmdSalvar.TabIndex = 29
		Me.cmdSalvar.Text = "&Baixar"
		Me.cmdSalvar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdSalvar.UseVisualStyleBackColor = False
		'
		'mfgDados
		'
		Me.mfgDados.Location = New System.Drawing.Point(7, 20)
		Me.mfgDados.Name = "mfgDados"
		Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgDados.Size = New System.Drawing.Size(832, 308)
		Me.mfgDados.TabIndex = 25
		'
		'_lblAux_8
		'
		Me._lblAux_8.AutoSize = True
		Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
		Me._lblAux_8.Location = New System.Drawing.Point(374, 271)
		Me._lblAux_8.Name = "_lblAux_8"
		Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_8.Size = New System.Drawing.Size(35, 13)
		Me._lblAux_8.TabIndex = 31
		Me._lblAux_8.Text = "Qtde:"
		'
		'_lblAux_9
		'
		Me._lblAux_9.AutoSize = True
		Me._lblAux_9.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
		Me._lblAux_9.Location = New System.Drawing.Point(536, 271)
		Me._lblAux_9.Name = "_lblAux_9"
		Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_9.Size = New System.Drawing.Size(35, 13)
		Me._lblAux_9.TabIndex = 33
		Me._lblAux_9.Text = "Total:"
		'
		'cmdDel
		'
		Me.cmdDel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDel.Image = My.Resources.Resources.back_red
		Me.cmdDel.Location = New System.Drawing.Point(845, 20)
		Me.cmdDel.Name = "cmdDel"
		Me.cmdDel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDel.Size = New System.Drawing.Size(73, 57)
		Me.cmdDel.TabIndex = 26
		Me.cmdDel.Text = "&Estornar"
		Me.cmdDel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdDel.UseVisualStyleBackColor = False
		'
		'cmdImp
		'
		Me.cmdImp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImp.Image = My.Resources.Resources.Impressora32x32
		Me.cmdImp.Location = New System.Drawing.Point(845, 83)
		Me.cmdImp.Name = "cmdImp"
		Me.cmdImp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImp.Size = New System.Drawing.Size(73, 57)
		Me.cmdImp.TabIndex = 27
		Me.cmdImp.Text = "&Imprimir"
		Me.cmdImp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdImp.UseVisualStyleBackColor = False
		'
		'fmelocaliza
		'
		Me.fmelocaliza.BackColor = System.Drawing.SystemColors.ActiveCaption
		Me.fmelocaliza.Controls.Add(Me.Panel2)
		Me.fmelocaliza.Location = New System.Drawing.Point(954, 261)
		Me.fmelocaliza.Name = "fmelocaliza"
		Me.fmelocaliza.Size = New System.Drawing.Size(472, 185)
		Me.fmelocaliza.TabIndex = 45
		'
		'Panel2
		'
		Me.Panel2.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.Panel2.Controls.Add(Me.lswfaturas)
		Me.Panel2.Controls.Add(Me.opbTodas)
		Me.Panel2.Controls.Add(Me.opbEmAberta)
		Me.Panel2.Controls.Add(Me.txtvalorlocaliza)
		Me.Panel2.Controls.Add(Me.cmdLocalizar)
		Me.Panel2.Controls.Add(Me.Button1)
		Me.Panel2.Location = New System.Drawing.Point(3, 3)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(466, 178)
		Me.Panel2.TabIndex = 0
		'
		'lswfaturas
		'
		Me.lswfaturas.HideSelection = False
		Me.lswfaturas.Location = New System.Drawing.Point(22, 64)
		Me.lswfaturas.Name = "lswfaturas"
		Me.lswfaturas.Size = New System.Drawing.Size(359, 83)
		Me.lswfaturas.TabIndex = 5
		Me.lswfaturas.UseCompatibleStateImageBehavior = False
		Me.lswfaturas.View = System.Windows.Forms.View.List
		'
		'opbTodas
		'
		Me.opbTodas.AutoSize = True
		Me.opbTodas.Location = New System.Drawing.Point(90, 33)
		Me.opbTodas.Name = "opbTodas"
		Me.opbTodas.Size = New System.Drawing.Size(54, 17)
		Me.opbTodas.TabIndex = 4
		Me.opbTodas.TabStop = True
		Me.opbTodas.Text = "Todas"
		Me.opbTodas.UseVisualStyleBackColor = True
		'
		'opbEmAberta
		'
		Me.opbEmAberta.AutoSize = True
		Me.opbEmAberta.Location = New System.Drawing.Point(9, 33)
		Me.opbEmAberta.Name = "opbEmAberta"
		Me.opbEmAberta.Size = New System.Drawing.Size(75, 17)
		Me.opbEmAberta.TabIndex = 3
		Me.opbEmAberta.TabStop = True
		Me.opbEmAberta.Text = "Em Aberto"
		Me.opbEmAberta.UseVisualStyleBackColor = True
		'
		'txtvalorlocaliza
		'
		Me.txtvalorlocaliza.Location = New System.Drawing.Point(158, 31)
		Me.txtvalorlocaliza.Name = "txtvalorlocaliza"
		Me.txtvalorlocaliza.Size = New System.Drawing.Size(94, 21)
		Me.txtvalorlocaliza.TabIndex = 2
		'
		'cmdLocalizar
		'
		Me.cmdLocalizar.Location = New System.Drawing.Point(270, 23)
		Me.cmdLocalizar.Name = "cmdLocalizar"
		Me.cmdLocalizar.Size = New System.Drawing.Size(40, 35)
		Me.cmdLocalizar.TabIndex = 1
		Me.cmdLocalizar.Text = "Button2"
		Me.cmdLocalizar.UseVisualStyleBackColor = True
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(326, 23)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(39, 35)
		Me.Button1.TabIndex = 0
		Me.Button1.Text = "Button1"
		Me.Button1.UseVisualStyleBackColor = True
		'
		'frmRecMan
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(938, 540)
		Me.Controls.Add(Me.mfgReimprimir)
		Me.Controls.Add(Me.fmelocaliza)
		Me.Controls.Add(Me.fmeMotivo)
		Me.Controls.Add(Me.fmeSenha)
		Me.Controls.Add(Me._fmeAux_0)
		Me.Controls.Add(Me._fmeAux_1)
		Me.Controls.Add(Me._fmeAux_2)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 89)
		Me.MaximizeBox = False
		Me.Name = "frmRecMan"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Recebimento Manual"
		Me.fmeMotivo.ResumeLayout(False)
		Me.fmeMotivo.PerformLayout()
		Me._fmeAux_4.ResumeLayout(False)
		Me._fmeAux_4.PerformLayout()
		CType(Me.mfgReimprimir, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fmeSenha.ResumeLayout(False)
		Me.fmeSenha.PerformLayout()
		Me._fmeAux_3.ResumeLayout(False)
		Me._fmeAux_3.PerformLayout()
		Me._fmeAux_0.ResumeLayout(False)
		Me._fmeAux_0.PerformLayout()
		Me._fmeAux_1.ResumeLayout(False)
		Me._fmeAux_1.PerformLayout()
		Me._fmeAux_2.ResumeLayout(False)
		Me._fmeAux_2.PerformLayout()
		CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fmelocaliza.ResumeLayout(False)
		Me.Panel2.ResumeLayout(False)
		Me.Panel2.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
