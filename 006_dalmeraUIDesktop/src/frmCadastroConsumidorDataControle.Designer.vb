<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroConsumidorDataControle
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
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents txtNome As System.Windows.Forms.TextBox
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents txtTa As System.Windows.Forms.TextBox
	Public WithEvents txtClasseDs As System.Windows.Forms.TextBox
	Public WithEvents txtGrupo As System.Windows.Forms.TextBox
	Public WithEvents txtClasseId As System.Windows.Forms.TextBox
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents cmdEncheGrade As System.Windows.Forms.Button
	Public WithEvents opbTermino As System.Windows.Forms.RadioButton
	Public WithEvents opbInicio As System.Windows.Forms.RadioButton
	Public WithEvents cmbTipos As System.Windows.Forms.ComboBox
	Public WithEvents dtpMovto As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdAdicionaGrade As System.Windows.Forms.Button
	Public WithEvents cmdRemoveGrade As System.Windows.Forms.Button
	Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroConsumidorDataControle))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdSalvar = New System.Windows.Forms.Button
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox
		Me.txtNome = New System.Windows.Forms.TextBox
		Me.txtZona = New System.Windows.Forms.TextBox
		Me.txtLivro = New System.Windows.Forms.TextBox
		Me.txtConta = New System.Windows.Forms.TextBox
		Me.txtTa = New System.Windows.Forms.TextBox
		Me.txtClasseDs = New System.Windows.Forms.TextBox
		Me.txtGrupo = New System.Windows.Forms.TextBox
		Me.txtClasseId = New System.Windows.Forms.TextBox
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me._lblAux_3 = New System.Windows.Forms.Label
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox
		Me.cmdEncheGrade = New System.Windows.Forms.Button
		Me.opbTermino = New System.Windows.Forms.RadioButton
		Me.opbInicio = New System.Windows.Forms.RadioButton
		Me.cmbTipos = New System.Windows.Forms.ComboBox
		Me.dtpMovto = New System.Windows.Forms.DateTimePicker
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me._fmeAux_2 = New System.Windows.Forms.GroupBox
		Me.lvwControleDatas = New System.Windows.Forms.ListView
		Me.cmdAdicionaGrade = New System.Windows.Forms.Button
		Me.cmdRemoveGrade = New System.Windows.Forms.Button
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me._fmeAux_0.SuspendLayout()
		Me._fmeAux_1.SuspendLayout()
		Me._fmeAux_2.SuspendLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(74, 5)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 22
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdSalvar
		'
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Location = New System.Drawing.Point(1, 5)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
		Me.cmdSalvar.TabIndex = 21
		Me.cmdSalvar.Text = "&Salvar"
		Me.cmdSalvar.UseVisualStyleBackColor = False
		'
		'_fmeAux_0
		'
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.txtNome)
		Me._fmeAux_0.Controls.Add(Me.txtZona)
		Me._fmeAux_0.Controls.Add(Me.txtLivro)
		Me._fmeAux_0.Controls.Add(Me.txtConta)
		Me._fmeAux_0.Controls.Add(Me.txtTa)
		Me._fmeAux_0.Controls.Add(Me.txtClasseDs)
		Me._fmeAux_0.Controls.Add(Me.txtGrupo)
		Me._fmeAux_0.Controls.Add(Me.txtClasseId)
		Me._fmeAux_0.Controls.Add(Me._lblAux_2)
		Me._fmeAux_0.Controls.Add(Me._lblAux_3)
		Me._fmeAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(2, 36)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(406, 99)
		Me._fmeAux_0.TabIndex = 0
		Me._fmeAux_0.TabStop = False
		Me._fmeAux_0.Text = "Dados da Unidade Consumidora"
		'
		'txtNome
		'
		Me.txtNome.AcceptsReturn = True
		Me.txtNome.BackColor = System.Drawing.SystemColors.Control
		Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNome.ForeColor = System.Drawing.Color.Black
		Me.txtNome.Location = New System.Drawing.Point(7, 43)
		Me.txtNome.MaxLength = 0
		Me.txtNome.Name = "txtNome"
		Me.txtNome.ReadOnly = True
		Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNome.Size = New System.Drawing.Size(395, 21)
		Me.txtNome.TabIndex = 8
		Me.txtNome.TabStop = False
		Me.txtNome.Tag = "consum"
		'
		'txtZona
		'
		Me.txtZona.AcceptsReturn = True
		Me.txtZona.BackColor = System.Drawing.SystemColors.Window
		Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZona.Location = New System.Drawing.Point(46, 19)
		Me.txtZona.MaxLength = 3
		Me.txtZona.Name = "txtZona"
		Me.txtZona.ReadOnly = True
		Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZona.Size = New System.Drawing.Size(38, 21)
		Me.txtZona.TabIndex = 7
		Me.txtZona.TabStop = False
		Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtLivro
		'
		Me.txtLivro.AcceptsReturn = True
		Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
		Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLivro.Location = New System.Drawing.Point(85, 19)
		Me.txtLivro.MaxLength = 2
		Me.txtLivro.Name = "txtLivro"
		Me.txtLivro.ReadOnly = True
		Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLivro.Size = New System.Drawing.Size(29, 21)
		Me.txtLivro.TabIndex = 6
		Me.txtLivro.TabStop = False
		Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtConta
		'
		Me.txtConta.AcceptsReturn = True
		Me.txtConta.BackColor = System.Drawing.SystemColors.Window
		Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConta.Location = New System.Drawing.Point(116, 19)
		Me.txtConta.MaxLength = 6
		Me.txtConta.Name = "txtConta"
		Me.txtConta.ReadOnly = True
		Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConta.Size = New System.Drawing.Size(57, 21)
		Me.txtConta.TabIndex = 5
		Me.txtConta.TabStop = False
		Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtTa
		'
		Me.txtTa.AcceptsReturn = True
		Me.txtTa.BackColor = System.Drawing.SystemColors.Control
		Me.txtTa.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTa.ForeColor = System.Drawing.Color.Black
		Me.txtTa.Location = New System.Drawing.Point(345, 19)
		Me.txtTa.MaxLength = 0
		Me.txtTa.Name = "txtTa"
		Me.txtTa.ReadOnly = True
		Me.txtTa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTa.Size = New System.Drawing.Size(57, 21)
		Me.txtTa.TabIndex = 4
		Me.txtTa.TabStop = False
		Me.txtTa.Tag = "consum"
		Me.txtTa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtClasseDs
		'
		Me.txtClasseDs.AcceptsReturn = True
		Me.txtClasseDs.BackColor = System.Drawing.SystemColors.Control
		Me.txtClasseDs.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtClasseDs.ForeColor = System.Drawing.Color.Black
		Me.txtClasseDs.Location = New System.Drawing.Point(70, 69)
		Me.txtClasseDs.MaxLength = 0
		Me.txtClasseDs.Name = "txtClasseDs"
		Me.txtClasseDs.ReadOnly = True
		Me.txtClasseDs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtClasseDs.Size = New System.Drawing.Size(332, 21)
		Me.txtClasseDs.TabIndex = 3
		Me.txtClasseDs.TabStop = False
		Me.txtClasseDs.Tag = "consum"
		'
		'txtGrupo
		'
		Me.txtGrupo.AcceptsReturn = True
		Me.txtGrupo.BackColor = System.Drawing.SystemColors.Control
		Me.txtGrupo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtGrupo.ForeColor = System.Drawing.Color.Black
		Me.txtGrupo.Location = New System.Drawing.Point(322, 19)
		Me.txtGrupo.MaxLength = 0
		Me.txtGrupo.Name = "txtGrupo"
		Me.txtGrupo.ReadOnly = True
		Me.txtGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtGrupo.Size = New System.Drawing.Size(19, 21)
		Me.txtGrupo.TabIndex = 2
		Me.txtGrupo.TabStop = False
		Me.txtGrupo.Tag = "consum"
		Me.txtGrupo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtClasseId
		'
		Me.txtClasseId.AcceptsReturn = True
		Me.txtClasseId.BackColor = System.Drawing.SystemColors.Control
		Me.txtClasseId.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtClasseId.ForeColor = System.Drawing.Color.Black
		Me.txtClasseId.Location = New System.Drawing.Point(7, 69)
		Me.txtClasseId.MaxLength = 0
		Me.txtClasseId.Name = "txtClasseId"
		Me.txtClasseId.ReadOnly = True
		Me.txtClasseId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtClasseId.Size = New System.Drawing.Size(61, 21)
		Me.txtClasseId.TabIndex = 1
		Me.txtClasseId.TabStop = False
		Me.txtClasseId.Tag = "consum"
		'
		'_lblAux_2
		'
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(272, 23)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(46, 13)
		Me._lblAux_2.TabIndex = 23
		Me._lblAux_2.Text = "Grupo:"
		'
		'_lblAux_3
		'
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(7, 23)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(37, 13)
		Me._lblAux_3.TabIndex = 9
		Me._lblAux_3.Text = "Z.L.C:"
		'
		'_fmeAux_1
		'
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.cmdEncheGrade)
		Me._fmeAux_1.Controls.Add(Me.opbTermino)
		Me._fmeAux_1.Controls.Add(Me.opbInicio)
		Me._fmeAux_1.Controls.Add(Me.cmbTipos)
		Me._fmeAux_1.Controls.Add(Me.dtpMovto)
		Me._fmeAux_1.Controls.Add(Me._lblAux_1)
		Me._fmeAux_1.Controls.Add(Me._lblAux_0)
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(2, 131)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(406, 67)
		Me._fmeAux_1.TabIndex = 10
		Me._fmeAux_1.TabStop = False
		'
		'cmdEncheGrade
		'
		Me.cmdEncheGrade.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEncheGrade.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEncheGrade.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEncheGrade.Image = CType(resources.GetObject("cmdEncheGrade.Image"), System.Drawing.Image)
		Me.cmdEncheGrade.Location = New System.Drawing.Point(169, 25)
		Me.cmdEncheGrade.Name = "cmdEncheGrade"
		Me.cmdEncheGrade.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEncheGrade.Size = New System.Drawing.Size(29, 27)
		Me.cmdEncheGrade.TabIndex = 24
		Me.cmdEncheGrade.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdEncheGrade.UseVisualStyleBackColor = False
		'
		'opbTermino
		'
		Me.opbTermino.BackColor = System.Drawing.SystemColors.Control
		Me.opbTermino.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbTermino.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbTermino.Location = New System.Drawing.Point(254, 30)
		Me.opbTermino.Name = "opbTermino"
		Me.opbTermino.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbTermino.Size = New System.Drawing.Size(65, 19)
		Me.opbTermino.TabIndex = 14
		Me.opbTermino.TabStop = True
		Me.opbTermino.Text = "Término"
		Me.opbTermino.UseVisualStyleBackColor = False
		'
		'opbInicio
		'
		Me.opbInicio.BackColor = System.Drawing.SystemColors.Control
		Me.opbInicio.Checked = True
		Me.opbInicio.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbInicio.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbInicio.Location = New System.Drawing.Point(205, 31)
		Me.opbInicio.Name = "opbInicio"
		Me.opbInicio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbInicio.Size = New System.Drawing.Size(58, 17)
		Me.opbInicio.TabIndex = 13
		Me.opbInicio.TabStop = True
		Me.opbInicio.Text = "Início"
		Me.opbInicio.UseVisualStyleBackColor = False
		'
		'cmbTipos
		'
		Me.cmbTipos.BackColor = System.Drawing.SystemColors.Window
		Me.cmbTipos.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbTipos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbTipos.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbTipos.Location = New System.Drawing.Point(12, 30)
		Me.cmbTipos.Name = "cmbTipos"
		Me.cmbTipos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbTipos.Size = New System.Drawing.Size(155, 21)
		Me.cmbTipos.TabIndex = 12
		'
		'dtpMovto
		'
		Me.dtpMovto.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpMovto.Location = New System.Drawing.Point(322, 30)
		Me.dtpMovto.Name = "dtpMovto"
		Me.dtpMovto.Size = New System.Drawing.Size(79, 21)
		Me.dtpMovto.TabIndex = 16
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(265, 12)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(46, 13)
		Me._lblAux_1.TabIndex = 15
		Me._lblAux_1.Text = "Vigência"
		'
		'_lblAux_0
		'
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(12, 15)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(32, 13)
		Me._lblAux_0.TabIndex = 11
		Me._lblAux_0.Text = "Tipos"
		'
		'_fmeAux_2
		'
		Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_2.Controls.Add(Me.lvwControleDatas)
		Me._fmeAux_2.Controls.Add(Me.cmdAdicionaGrade)
		Me._fmeAux_2.Controls.Add(Me.cmdRemoveGrade)
		Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
		Me._fmeAux_2.Location = New System.Drawing.Point(2, 199)
		Me._fmeAux_2.Name = "_fmeAux_2"
		Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_2.Size = New System.Drawing.Size(406, 241)
		Me._fmeAux_2.TabIndex = 17
		Me._fmeAux_2.TabStop = False
		'
		'lvwControleDatas
		'
		Me.lvwControleDatas.BackColor = System.Drawing.SystemColors.Window
		Me.lvwControleDatas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwControleDatas.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwControleDatas.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwControleDatas.FullRowSelect = True
		Me.lvwControleDatas.GridLines = True
		Me.lvwControleDatas.HideSelection = False
		Me.lvwControleDatas.Location = New System.Drawing.Point(8, 17)
		Me.lvwControleDatas.Name = "lvwControleDatas"
		Me.lvwControleDatas.Size = New System.Drawing.Size(358, 211)
		Me.lvwControleDatas.TabIndex = 21
		Me.lvwControleDatas.UseCompatibleStateImageBehavior = False
		Me.lvwControleDatas.View = System.Windows.Forms.View.Details
		'
		'cmdAdicionaGrade
		'
		Me.cmdAdicionaGrade.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAdicionaGrade.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAdicionaGrade.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAdicionaGrade.Image = CType(resources.GetObject("cmdAdicionaGrade.Image"), System.Drawing.Image)
		Me.cmdAdicionaGrade.Location = New System.Drawing.Point(372, 17)
		Me.cmdAdicionaGrade.Name = "cmdAdicionaGrade"
		Me.cmdAdicionaGrade.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAdicionaGrade.Size = New System.Drawing.Size(29, 27)
		Me.cmdAdicionaGrade.TabIndex = 20
		Me.cmdAdicionaGrade.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdAdicionaGrade.UseVisualStyleBackColor = False
		'
		'cmdRemoveGrade
		'
		Me.cmdRemoveGrade.BackColor = System.Drawing.SystemColors.Control
		Me.cmdRemoveGrade.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRemoveGrade.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdRemoveGrade.Image = CType(resources.GetObject("cmdRemoveGrade.Image"), System.Drawing.Image)
		Me.cmdRemoveGrade.Location = New System.Drawing.Point(372, 45)
		Me.cmdRemoveGrade.Name = "cmdRemoveGrade"
		Me.cmdRemoveGrade.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRemoveGrade.Size = New System.Drawing.Size(29, 27)
		Me.cmdRemoveGrade.TabIndex = 19
		Me.cmdRemoveGrade.TabStop = False
		Me.cmdRemoveGrade.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdRemoveGrade.UseVisualStyleBackColor = False
		'
		'frmCadastroConsumidorDataControle
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(410, 449)
		Me.ControlBox = False
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdSalvar)
		Me.Controls.Add(Me._fmeAux_0)
		Me.Controls.Add(Me._fmeAux_1)
		Me.Controls.Add(Me._fmeAux_2)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(426, 488)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(426, 488)
		Me.Name = "frmCadastroConsumidorDataControle"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Controle de Datas"
		Me._fmeAux_0.ResumeLayout(False)
		Me._fmeAux_0.PerformLayout()
		Me._fmeAux_1.ResumeLayout(False)
		Me._fmeAux_1.PerformLayout()
		Me._fmeAux_2.ResumeLayout(False)
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents lvwControleDatas As System.Windows.Forms.ListView
#End Region 
End Class
