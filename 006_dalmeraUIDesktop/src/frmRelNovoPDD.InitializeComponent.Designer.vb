Partial Class frmRelNovoPDD
	Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelNovoPDD))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdImprimir = New System.Windows.Forms.Button
		Me._fmeAux_2 = New System.Windows.Forms.GroupBox
		Me.txtResTol = New System.Windows.Forms.TextBox
		Me.dtpBase = New System.Windows.Forms.DateTimePicker
		Me._lblAux_3 = New System.Windows.Forms.Label
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox
		Me.txtLimiteResidencial = New System.Windows.Forms.TextBox
		Me.chkConsumoProprio = New System.Windows.Forms.CheckBox
		Me.txtLimiteConsumoProprio = New System.Windows.Forms.TextBox
		Me.chkResidencial = New System.Windows.Forms.CheckBox
		Me.txtLimiteComercial = New System.Windows.Forms.TextBox
		Me.txtLimiteIndustrial = New System.Windows.Forms.TextBox
		Me.txtLimiteRural = New System.Windows.Forms.TextBox
		Me.txtLimiteResidencialBxRenda = New System.Windows.Forms.TextBox
		Me.chkIndustrial = New System.Windows.Forms.CheckBox
		Me.chkRural = New System.Windows.Forms.CheckBox
		Me.chkResidencialBxRenda = New System.Windows.Forms.CheckBox
		Me.chkComercial = New System.Windows.Forms.CheckBox
		Me.txtLimitePoderPublico = New System.Windows.Forms.TextBox
		Me.chkPoderPublico = New System.Windows.Forms.CheckBox
		Me.txtLimiteServicoPublico = New System.Windows.Forms.TextBox
		Me.chkServicoPublico = New System.Windows.Forms.CheckBox
		Me.txtLimiteIluminacaoPublica = New System.Windows.Forms.TextBox
		Me.chkIluminacaoPublica = New System.Windows.Forms.CheckBox
		Me.chkJudice = New System.Windows.Forms.CheckBox
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.fmeSituacao = New System.Windows.Forms.GroupBox
		Me.chkDesativados = New System.Windows.Forms.CheckBox
		Me.chkCortados = New System.Windows.Forms.CheckBox
		Me.chkDesligados = New System.Windows.Forms.CheckBox
		Me.chkLigados = New System.Windows.Forms.CheckBox
		Me.lblPerc = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me._fmeAux_2.SuspendLayout()
		Me._fmeAux_0.SuspendLayout()
		Me.fmeSituacao.SuspendLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
		Me.cmdFechar.Location = New System.Drawing.Point(350, 138)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
		Me.cmdFechar.TabIndex = 31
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
		Me.cmdImprimir.Location = New System.Drawing.Point(272, 138)
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
		Me.cmdImprimir.TabIndex = 30
		Me.cmdImprimir.Text = "Im&primir"
		Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdImprimir.UseVisualStyleBackColor = False
		'
		'_fmeAux_2
		'
		Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_2.Controls.Add(Me.txtResTol)
		Me._fmeAux_2.Controls.Add(Me.dtpBase)
		Me._fmeAux_2.Controls.Add(Me._lblAux_3)
		Me._fmeAux_2.Controls.Add(Me._lblAux_2)
		Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
		Me._fmeAux_2.Location = New System.Drawing.Point(5, -2)
		Me._fmeAux_2.Name = "_fmeAux_2"
		Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_2.Size = New System.Drawing.Size(418, 42)
		Me._fmeAux_2.TabIndex = 0
		Me._fmeAux_2.TabStop = False
		'
		'txtResTol
		'
		Me.txtResTol.AcceptsReturn = True
		Me.txtResTol.BackColor = System.Drawing.SystemColors.Window
		Me.txtResTol.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtResTol.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtResTol.Location = New System.Drawing.Point(253, 16)
		Me.txtResTol.MaxLength = 3
		Me.txtResTol.Name = "txtResTol"
		Me.txtResTol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtResTol.Size = New System.Drawing.Size(40, 21)
		Me.txtResTol.TabIndex = 4
		Me.txtResTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'dtpBase
		'
		Me.dtpBase.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpBase.Location = New System.Drawing.Point(71, 15)
		Me.dtpBase.Name = "dtpBase"
		Me.dtpBase.Size = New System.Drawing.Size(81, 21)
		Me.dtpBase.TabIndex = 2
		'
		'_lblAux_3
		'
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(189, 19)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(68, 13)
		Me._lblAux_3.TabIndex = 3
		Me._lblAux_3.Text = "+Tolerância:"
		'
		'_lblAux_2
		'
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(6, 19)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(66, 13)
		Me._lblAux_2.TabIndex = 1
		Me._lblAux_2.Text = "Vencimento:"
		'
		'_fmeAux_0
		'
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.txtLimiteResidencial)
		Me._fmeAux_0.Controls.Add(Me.chkConsumoProprio)
		Me._fmeAux_0.Controls.Add(Me.txtLimiteConsumoProprio)
		Me._fmeAux_0.Controls.Add(Me.chkResidencial)
		Me._fmeAux_0.Controls.Add(Me.txtLimiteComercial)
		Me._fmeAux_0.Controls.Add(Me.txtLimiteIndustrial)
		Me._fmeAux_0.Controls.Add(Me.txtLimiteRural)
		Me._fmeAux_0.Controls.Add(Me.txtLimiteResidencialBxRenda)
		Me._fmeAux_0.Controls.Add(Me.chkIndustrial)
		Me._fmeAux_0.Controls.Add(Me.chkRural)
		Me._fmeAux_0.Controls.Add(Me.chkResidencialBxRenda)
		Me._fmeAux_0.Controls.Add(Me.chkComercial)
		Me._fmeAux_0.Controls.Add(Me.txtLimitePoderPublico)
		Me._fmeAux_0.Controls.Add(Me.chkPoderPublico)
		Me._fmeAux_0.Controls.Add(Me.txtLimiteServicoPublico)
		Me._fmeAux_0.Controls.Add(Me.chkServicoPublico)
		Me._fmeAux_0.Controls.Add(Me.txtLimiteIluminacaoPublica)
		Me._fmeAux_0.Controls.Add(Me.chkIluminacaoPublica)
		Me._fmeAux_0.Controls.Add(Me.chkJudice)
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(5, 41)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(269, 155)
		Me._fmeAux_0.TabIndex = 5
		Me._fmeAux_0.TabStop = False
		Me._fmeAux_0.Text = "Tolerância de dias em atraso"
		'
		'txtLimiteResidencial
		'
		Me.txtLimiteResidencial.AcceptsReturn = True
		Me.txtLimiteResidencial.BackColor = System.Drawing.SystemColors.Window
		Me.txtLimiteResidencial.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLimiteResidencial.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLimiteResidencial.Location = New System.Drawing.Point(89, 17)
		Me.txtLimiteResidencial.MaxLength = 3
		Me.txtLimiteResidencial.Name = "txtLimiteResidencial"
		Me.txtLimiteResidencial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLimiteResidencial.Size = New System.Drawing.Size(40, 21)
		Me.txtLimiteResidencial.TabIndex = 7
		Me.txtLimiteResidencial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'chkConsumoProprio
		'
		Me.chkConsumoProprio.BackColor = System.Drawing.SystemColors.Control
		Me.chkConsumoProprio.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkConsumoProprio.Checked = True
		Me.chkConsumoProprio.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkConsumoProprio.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkConsumoProprio.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkConsumoProprio.Location = New System.Drawing.Point(135, 20)
		Me.chkConsumoProprio.Name = "chkConsumoProprio"
		Me.chkConsumoProprio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkConsumoProprio.Size = New System.Drawing.Size(84, 15)
		Me.chkConsumoProprio.TabIndex = 16
		Me.chkConsumoProprio.Text = "Cons.Próprio"
		Me.chkConsumoProprio.UseVisualStyleBackColor = False
		'
		'txtLimiteConsumoProprio
		'
		Me.txtLimiteConsumoProprio.AcceptsReturn = True
		Me.txtLimiteConsumoProprio.BackColor = System.Drawing.SystemColors.Window
		Me.txtLimiteConsumoProprio.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLimiteConsumoProprio.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLimiteConsumoProprio.Location = New System.Drawing.Point(221, 17)
		Me.txtLimiteConsumoProprio.MaxLength = 3
		Me.txtLimiteConsumoProprio.Name = "txtLimiteConsumoProprio"
		Me.txtLimiteConsumoProprio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLimiteConsumoProprio.Size = New System.Drawing.Size(40, 21)
		Me.txtLimiteConsumoProprio.TabIndex = 17
		Me.txtLimiteConsumoProprio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'chkResidencial
		'
		Me.chkResidencial.BackColor = System.Drawing.SystemColors.Control
		Me.chkResidencial.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkResidencial.Checked = True
		Me.chkResidencial.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkResidencial.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkResidencial.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkResidencial.Location = New System.Drawing.Point(3, 20)
		Me.chkResidencial.Name = "chkResidencial"
		Me.chkResidencial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkResidencial.Size = New System.Drawing.Size(84, 16)
		Me.chkResidencial.TabIndex = 6
		Me.chkResidencial.Text = "Residencial"
		Me.chkResidencial.UseVisualStyleBackColor = False
		'
		'txtLimiteComercial
		'
		Me.txtLimiteComercial.AcceptsReturn = True
		Me.txtLimiteComercial.BackColor = System.Drawing.SystemColors.Window
		Me.txtLimiteComercial.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLimiteComercial.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLimiteComercial.Location = New System.Drawing.Point(89, 125)
		Me.txtLimiteComercial.MaxLength = 3
		Me.txtLimiteComercial.Name = "txtLimiteComercial"
		Me.txtLimiteComercial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLimiteComercial.Size = New System.Drawing.Size(40, 21)
		Me.txtLimiteComercial.TabIndex = 15
		Me.txtLimiteComercial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtLimiteIndustrial
		'
		Me.txtLimiteIndustrial.AcceptsReturn = True
		Me.txtLimiteIndustrial.BackColor = System.Drawing.SystemColors.Window
		Me.txtLimiteIndustrial.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLimiteIndustrial.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLimiteIndustrial.Location = New System.Drawing.Point(89, 98)
		Me.txtLimiteIndustrial.MaxLength = 3
		Me.txtLimiteIndustrial.Name = "txtLimiteIndustrial"
		Me.txtLimiteIndustrial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLimiteIndustrial.Size = New System.Drawing.Size(40, 21)
		Me.txtLimiteIndustrial.TabIndex = 13
		Me.txtLimiteIndustrial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtLimiteRural
		'
		Me.txtLimiteRural.AcceptsReturn = True
		Me.txtLimiteRural.BackColor = System.Drawing.SystemColors.Window
		Me.txtLimiteRural.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLimiteRural.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLimiteRural.Location = New System.Drawing.Point(89, 71)
		Me.txtLimiteRural.MaxLength = 3
		Me.txtLimiteRural.Name = "txtLimiteRural"
		Me.txtLimiteRural.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLimiteRural.Size = New System.Drawing.Size(40, 21)
		Me.txtLimiteRural.TabIndex = 11
		Me.txtLimiteRural.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtLimiteResidencialBxRenda
		'
		Me.txtLimiteResidencialBxRenda.AcceptsReturn = True
		Me.txtLimiteResidencialBxRenda.BackColor = System.Drawing.SystemColors.Window
		Me.txtLimiteResidencialBxRenda.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLimiteResidencialBxRenda.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLimiteResidencialBxRenda.Location = New System.Drawing.Point(89, 44)
		Me.txtLimiteResidencialBxRenda.MaxLength = 3
		Me.txtLimiteResidencialBxRenda.Name = "txtLimiteResidencialBxRenda"
		Me.txtLimiteResidencialBxRenda.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLimiteResidencialBxRenda.Size = New System.Drawing.Size(40, 21)
		Me.txtLimiteResidencialBxRenda.TabIndex = 9
		Me.txtLimiteResidencialBxRenda.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'chkIndustrial
		'
		Me.chkIndustrial.BackColor = System.Drawing.SystemColors.Control
		Me.chkIndustrial.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkIndustrial.Checked = True
		Me.chkIndustrial.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkIndustrial.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkIndustrial.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkIndustrial.Location = New System.Drawing.Point(3, 101)
		Me.chkIndustrial.Name = "chkIndustrial"
		Me.chkIndustrial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkIndustrial.Size = New System.Drawing.Size(84, 15)
		Me.chkIndustrial.TabIndex = 12
		Me.chkIndustrial.Text = "Industrial"
		Me.chkIndustrial.UseVisualStyleBackColor = False
		'
		'chkRural
		'
		Me.chkRural.BackColor = System.Drawing.SystemColors.Control
		Me.chkRural.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkRural.Checked = True
		Me.chkRural.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkRural.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRural.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRural.Location = New System.Drawing.Point(3, 74)
		Me.chkRural.Name = "chkRural"
		Me.chkRural.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRural.Size = New System.Drawing.Size(84, 15)
		Me.chkRural.TabIndex = 10
		Me.chkRural.Text = "Rural"
		Me.chkRural.UseVisualStyleBackColor = False
		'
		'chkResidencialBxRenda
		'
		Me.chkResidencialBxRenda.BackColor = System.Drawing.SystemColors.Control
		Me.chkResidencialBxRenda.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkResidencialBxRenda.Checked = True
		Me.chkResidencialBxRenda.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkResidencialBxRenda.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkResidencialBxRenda.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkResidencialBxRenda.Location = New System.Drawing.Point(3, 47)
		Me.chkResidencialBxRenda.Name = "chkResidencialBxRenda"
		Me.chkResidencialBxRenda.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkResidencialBxRenda.Size = New System.Drawing.Size(84, 15)
		Me.chkResidencialBxRenda.TabIndex = 8
		Me.chkResidencialBxRenda.Text = "R.Bx.Renda"
		Me.chkResidencialBxRenda.UseVisualStyleBackColor = False
		'
		'chkComercial
		'
		Me.chkComercial.BackColor = System.Drawing.SystemColors.Control
		Me.chkComercial.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkComercial.Checked = True
		Me.chkComercial.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkComercial.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkComercial.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkComercial.Location = New System.Drawing.Point(3, 128)
		Me.chkComercial.Name = "chkComercial"
		Me.chkComercial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkComercial.Size = New System.Drawing.Size(84, 15)
		Me.chkComercial.TabIndex = 14
		Me.chkComercial.Text = "Comercial"
		Me.chkComercial.UseVisualStyleBackColor = False
		'
		'txtLimitePoderPublico
		'
		Me.txtLimitePoderPublico.AcceptsReturn = True
		Me.txtLimitePoderPublico.BackColor = System.Drawing.SystemColors.Window
		Me.txtLimitePoderPublico.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLimitePoderPublico.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLimitePoderPublico.Location = New System.Drawing.Point(221, 44)
		Me.txtLimitePoderPublico.MaxLength = 3
		Me.txtLimitePoderPublico.Name = "txtLimitePoderPublico"
		Me.txtLimitePoderPublico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLimitePoderPublico.Size = New System.Drawing.Size(40, 21)
		Me.txtLimitePoderPublico.TabIndex = 19
		Me.txtLimitePoderPublico.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'chkPoderPublico
		'
		Me.chkPoderPublico.BackColor = System.Drawing.SystemColors.Control
		Me.chkPoderPublico.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkPoderPublico.Checked = True
		Me.chkPoderPublico.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkPoderPublico.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPoderPublico.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPoderPublico.Location = New System.Drawing.Point(135, 47)
		Me.chkPoderPublico.Name = "chkPoderPublico"
		Me.chkPoderPublico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPoderPublico.Size = New System.Drawing.Size(84, 15)
		Me.chkPoderPublico.TabIndex = 18
		Me.chkPoderPublico.Text = "Poder Público"
		Me.chkPoderPublico.UseVisualStyleBackColor = False
		'
		'txtLimiteServicoPublico
		'
		Me.txtLimiteServicoPublico.AcceptsReturn = True
		Me.txtLimiteServicoPublico.BackColor = System.Drawing.SystemColors.Window
		Me.txtLimiteServicoPublico.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLimiteServicoPublico.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLimiteServicoPublico.Location = New System.Drawing.Point(221, 71)
		Me.txtLimiteServicoPublico.MaxLength = 3
		Me.txtLimiteServicoPublico.Name = "txtLimiteServicoPublico"
		Me.txtLimiteServicoPublico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLimiteServicoPublico.Size = New System.Drawing.Size(40, 21)
		Me.txtLimiteServicoPublico.TabIndex = 21
		Me.txtLimiteServicoPublico.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'chkServicoPublico
		'
		Me.chkServicoPublico.BackColor = System.Drawing.SystemColors.Control
		Me.chkServicoPublico.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkServicoPublico.Checked = True
		Me.chkServicoPublico.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkServicoPublico.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkServicoPublico.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkServicoPublico.Location = New System.Drawing.Point(135, 74)
		Me.chkServicoPublico.Name = "chkServicoPublico"
		Me.chkServicoPublico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkServicoPublico.Size = New System.Drawing.Size(84, 16)
		Me.chkServicoPublico.TabIndex = 20
		Me.chkServicoPublico.Text = "Serv.Publico"
		Me.chkServicoPublico.UseVisualStyleBackColor = False
		'
		'txtLimiteIluminacaoPublica
		'
		Me.txtLimiteIluminacaoPublica.AcceptsReturn = True
		Me.txtLimiteIluminacaoPublica.BackColor = System.Drawing.SystemColors.Window
		Me.txtLimiteIluminacaoPublica.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLimiteIluminacaoPublica.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLimiteIluminacaoPublica.Location = New System.Drawing.Point(221, 98)
		Me.txtLimiteIluminacaoPublica.MaxLength = 3
		Me.txtLimiteIluminacaoPublica.Name = "txtLimiteIluminacaoPublica"
		Me.txtLimiteIluminacaoPublica.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLimiteIluminacaoPublica.Size = New System.Drawing.Size(40, 21)
		Me.txtLimiteIluminacaoPublica.TabIndex = 23
		Me.txtLimiteIluminacaoPublica.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'chkIluminacaoPublica
		'
		Me.chkIluminacaoPublica.BackColor = System.Drawing.SystemColors.Control
		Me.chkIluminacaoPublica.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkIluminacaoPublica.Checked = True
		Me.chkIluminacaoPublica.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkIluminacaoPublica.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkIluminacaoPublica.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkIluminacaoPublica.Location = New System.Drawing.Point(135, 101)
		Me.chkIluminacaoPublica.Name = "chkIluminacaoPublica"
		Me.chkIluminacaoPublica.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkIluminacaoPublica.Size = New System.Drawing.Size(84, 15)
		Me.chkIluminacaoPublica.TabIndex = 22
		Me.chkIluminacaoPublica.Text = "Ilumin.Púb."
		Me.chkIluminacaoPublica.UseVisualStyleBackColor = False
		'
		'chkJudice
		'
		Me.chkJudice.BackColor = System.Drawing.SystemColors.Control
		Me.chkJudice.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkJudice.Checked = True
		Me.chkJudice.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkJudice.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkJudice.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkJudice.Location = New System.Drawing.Point(135, 128)
		Me.chkJudice.Name = "chkJudice"
		Me.chkJudice.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkJudice.Size = New System.Drawing.Size(84, 15)
		Me.chkJudice.TabIndex = 24
		Me.chkJudice.Text = "em Júdice"
		Me.chkJudice.UseVisualStyleBackColor = False
		'
		'ProgressBar
		'
		Me.ProgressBar.Location = New System.Drawing.Point(5, 214)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(376, 17)
		Me.ProgressBar.TabIndex = 33
		'
		'fmeSituacao
		'
		Me.fmeSituacao.BackColor = System.Drawing.SystemColors.Control
		Me.fmeSituacao.Controls.Add(Me.chkDesativados)
		Me.fmeSituacao.Controls.Add(Me.chkCortados)
		Me.fmeSituacao.Controls.Add(Me.chkDesligados)
		Me.fmeSituacao.Controls.Add(Me.chkLigados)
		Me.fmeSituacao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeSituacao.Location = New System.Drawing.Point(276, 41)
		Me.fmeSituacao.Name = "fmeSituacao"
		Me.fmeSituacao.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeSituacao.Size = New System.Drawing.Size(147, 95)
		Me.fmeSituacao.TabIndex = 25
		Me.fmeSituacao.TabStop = False
		Me.fmeSituacao.Text = "Situação"
		'
		'chkDesativados
		'
		Me.chkDesativados.BackColor = System.Drawing.SystemColors.Control
		Me.chkDesativados.Checked = True
		Me.chkDesativados.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkDesativados.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDesativados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDesativados.Location = New System.Drawing.Point(19, 77)
		Me.chkDesativados.Name = "chkDesativados"
		Me.chkDesativados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDesativados.Size = New System.Drawing.Size(87, 16)
		Me.chkDesativados.TabIndex = 29
		Me.chkDesativados.Text = "Desativados"
		Me.chkDesativados.UseVisualStyleBackColor = False
		'
		'chkCortados
		'
		Me.chkCortados.BackColor = System.Drawing.SystemColors.Control
		Me.chkCortados.Checked = True
		Me.chkCortados.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkCortados.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCortados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCortados.Location = New System.Drawing.Point(19, 56)
		Me.chkCortados.Name = "chkCortados"
		Me.chkCortados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCortados.Size = New System.Drawing.Size(79, 16)
		Me.chkCortados.TabIndex = 28
		Me.chkCortados.Text = "Cortados"
		Me.chkCortados.UseVisualStyleBackColor = False
		'
		'chkDesligados
		'
		Me.chkDesligados.BackColor = System.Drawing.SystemColors.Control
		Me.chkDesligados.Checked = True
		Me.chkDesligados.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkDesligados.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDesligados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDesligados.Location = New System.Drawing.Point(19, 35)
		Me.chkDesligados.Name = "chkDesligados"
		Me.chkDesligados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDesligados.Size = New System.Drawing.Size(79, 16)
		Me.chkDesligados.TabIndex = 27
		Me.chkDesligados.Text = "Desligados"
		Me.chkDesligados.UseVisualStyleBackColor = False
		'
		'chkLigados
		'
		Me.chkLigados.BackColor = System.Drawing.SystemColors.Control
		Me.chkLigados.Checked = True
		Me.chkLigados.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkLigados.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLigados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkLigados.Location = New System.Drawing.Point(19, 14)
		Me.chkLigados.Name = "chkLigados"
		Me.chkLigados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLigados.Size = New System.Drawing.Size(79, 15)
		Me.chkLigados.TabIndex = 26
		Me.chkLigados.Text = "Ligados"
		Me.chkLigados.UseVisualStyleBackColor = False
		'
		'lblPerc
		'
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(380, 214)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 34
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(5, 198)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(418, 17)
		Me.lblInfo.TabIndex = 32
		'
		'frmRelNovoPDD
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(426, 233)
		Me.ControlBox = False
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdImprimir)
		Me.Controls.Add(Me._fmeAux_2)
		Me.Controls.Add(Me._fmeAux_0)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.fmeSituacao)
		Me.Controls.Add(Me.lblPerc)
		Me.Controls.Add(Me.lblInfo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRelNovoPDD"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "PCLD - Provisão de Créditos de Liquidação Duvidosa  - Paisagem"
		Me._fmeAux_2.ResumeLayout(False)
		Me._fmeAux_2.PerformLayout()
		Me._fmeAux_0.ResumeLayout(False)
		Me._fmeAux_0.PerformLayout()
		Me.fmeSituacao.ResumeLayout(False)
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
