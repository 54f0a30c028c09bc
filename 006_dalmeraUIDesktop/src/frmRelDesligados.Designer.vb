<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelDesligados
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
	Public WithEvents opbLigados As System.Windows.Forms.RadioButton
	Public WithEvents txtQtdT As System.Windows.Forms.TextBox
	Public WithEvents txtQtdB As System.Windows.Forms.TextBox
	Public WithEvents txtQtdM As System.Windows.Forms.TextBox
	Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents chkTrifasico As System.Windows.Forms.CheckBox
	Public WithEvents chkBifasico As System.Windows.Forms.CheckBox
	Public WithEvents chkMonofasico As System.Windows.Forms.CheckBox
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents fmeFiltroLigados As System.Windows.Forms.GroupBox
	Public WithEvents opbDesligados As System.Windows.Forms.RadioButton
	Public WithEvents dtpBase As System.Windows.Forms.DateTimePicker
	Public WithEvents chkCortados As System.Windows.Forms.CheckBox
	Public WithEvents chkDesativados As System.Windows.Forms.CheckBox
	Public WithEvents chkComMedidor As System.Windows.Forms.CheckBox
	Public WithEvents fmeFiltroDesligados As System.Windows.Forms.GroupBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdGerar As System.Windows.Forms.Button
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents opbGrupoAB As System.Windows.Forms.RadioButton
	Public WithEvents opbGrupoB As System.Windows.Forms.RadioButton
	Public WithEvents opbGrupoA As System.Windows.Forms.RadioButton
	Public WithEvents frmFiltro As System.Windows.Forms.GroupBox
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.opbLigados = New System.Windows.Forms.RadioButton
        Me.fmeFiltroLigados = New System.Windows.Forms.GroupBox
        Me.txtQtdT = New System.Windows.Forms.TextBox
        Me.txtQtdB = New System.Windows.Forms.TextBox
        Me.txtQtdM = New System.Windows.Forms.TextBox
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker
        Me.chkTrifasico = New System.Windows.Forms.CheckBox
        Me.chkBifasico = New System.Windows.Forms.CheckBox
        Me.chkMonofasico = New System.Windows.Forms.CheckBox
        Me._lblAux_0 = New System.Windows.Forms.Label
        Me.opbDesligados = New System.Windows.Forms.RadioButton
        Me.dtpBase = New System.Windows.Forms.DateTimePicker
        Me.fmeFiltroDesligados = New System.Windows.Forms.GroupBox
        Me.chkCortados = New System.Windows.Forms.CheckBox
        Me.chkDesativados = New System.Windows.Forms.CheckBox
        Me.chkComMedidor = New System.Windows.Forms.CheckBox
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.cmdGerar = New System.Windows.Forms.Button
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.frmFiltro = New System.Windows.Forms.GroupBox
        Me.opbGrupoAB = New System.Windows.Forms.RadioButton
        Me.opbGrupoB = New System.Windows.Forms.RadioButton
        Me.opbGrupoA = New System.Windows.Forms.RadioButton
        Me._lblAux_1 = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblPerc = New System.Windows.Forms.Label
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fmeFiltroLigados.SuspendLayout()
        Me.fmeFiltroDesligados.SuspendLayout()
        Me.frmFiltro.SuspendLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'opbLigados
        '
        Me.opbLigados.BackColor = System.Drawing.SystemColors.Control
        Me.opbLigados.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbLigados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbLigados.Location = New System.Drawing.Point(161, 30)
        Me.opbLigados.Name = "opbLigados"
        Me.opbLigados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbLigados.Size = New System.Drawing.Size(114, 19)
        Me.opbLigados.TabIndex = 11
        Me.opbLigados.TabStop = True
        Me.opbLigados.Text = "Ligados por Fase"
        Me.opbLigados.UseVisualStyleBackColor = False
        '
        'fmeFiltroLigados
        '
        Me.fmeFiltroLigados.BackColor = System.Drawing.SystemColors.Control
        Me.fmeFiltroLigados.Controls.Add(Me.txtQtdT)
        Me.fmeFiltroLigados.Controls.Add(Me.txtQtdB)
        Me.fmeFiltroLigados.Controls.Add(Me.txtQtdM)
        Me.fmeFiltroLigados.Controls.Add(Me.dtpMesAno)
        Me.fmeFiltroLigados.Controls.Add(Me.chkTrifasico)
        Me.fmeFiltroLigados.Controls.Add(Me.chkBifasico)
        Me.fmeFiltroLigados.Controls.Add(Me.chkMonofasico)
        Me.fmeFiltroLigados.Controls.Add(Me._lblAux_0)
        Me.fmeFiltroLigados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeFiltroLigados.Location = New System.Drawing.Point(158, 30)
        Me.fmeFiltroLigados.Name = "fmeFiltroLigados"
        Me.fmeFiltroLigados.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeFiltroLigados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeFiltroLigados.Size = New System.Drawing.Size(149, 118)
        Me.fmeFiltroLigados.TabIndex = 12
        Me.fmeFiltroLigados.TabStop = False
        '
        'txtQtdT
        '
        Me.txtQtdT.AcceptsReturn = True
        Me.txtQtdT.BackColor = System.Drawing.SystemColors.Window
        Me.txtQtdT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQtdT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQtdT.Location = New System.Drawing.Point(102, 91)
        Me.txtQtdT.MaxLength = 0
        Me.txtQtdT.Name = "txtQtdT"
        Me.txtQtdT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQtdT.Size = New System.Drawing.Size(41, 21)
        Me.txtQtdT.TabIndex = 20
        Me.txtQtdT.Text = "100"
        '
        'txtQtdB
        '
        Me.txtQtdB.AcceptsReturn = True
        Me.txtQtdB.BackColor = System.Drawing.SystemColors.Window
        Me.txtQtdB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQtdB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQtdB.Location = New System.Drawing.Point(102, 67)
        Me.txtQtdB.MaxLength = 0
        Me.txtQtdB.Name = "txtQtdB"
        Me.txtQtdB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQtdB.Size = New System.Drawing.Size(41, 21)
        Me.txtQtdB.TabIndex = 18
        Me.txtQtdB.Text = "50"
        '
        'txtQtdM
        '
        Me.txtQtdM.AcceptsReturn = True
        Me.txtQtdM.BackColor = System.Drawing.SystemColors.Window
        Me.txtQtdM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQtdM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQtdM.Location = New System.Drawing.Point(102, 43)
        Me.txtQtdM.MaxLength = 0
        Me.txtQtdM.Name = "txtQtdM"
        Me.txtQtdM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQtdM.Size = New System.Drawing.Size(41, 21)
        Me.txtQtdM.TabIndex = 16
        Me.txtQtdM.Text = "30"
        '
        'dtpMesAno
        '
        Me.dtpMesAno.Location = New System.Drawing.Point(78, 20)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(65, 21)
        Me.dtpMesAno.TabIndex = 14
        '
        'chkTrifasico
        '
        Me.chkTrifasico.BackColor = System.Drawing.SystemColors.Control
        Me.chkTrifasico.Checked = True
        Me.chkTrifasico.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTrifasico.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTrifasico.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTrifasico.Location = New System.Drawing.Point(6, 93)
        Me.chkTrifasico.Name = "chkTrifasico"
        Me.chkTrifasico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTrifasico.Size = New System.Drawing.Size(97, 17)
        Me.chkTrifasico.TabIndex = 19
        Me.chkTrifasico.Text = "Trifásico até"
        Me.chkTrifasico.UseVisualStyleBackColor = False
        '
        'chkBifasico
        '
        Me.chkBifasico.BackColor = System.Drawing.SystemColors.Control
        Me.chkBifasico.Checked = True
        Me.chkBifasico.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBifasico.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBifasico.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBifasico.Location = New System.Drawing.Point(6, 69)
        Me.chkBifasico.Name = "chkBifasico"
        Me.chkBifasico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBifasico.Size = New System.Drawing.Size(97, 17)
        Me.chkBifasico.TabIndex = 17
        Me.chkBifasico.Text = "Bifásico até"
        Me.chkBifasico.UseVisualStyleBackColor = False
        '
        'chkMonofasico
        '
        Me.chkMonofasico.BackColor = System.Drawing.SystemColors.Control
        Me.chkMonofasico.Checked = True
        Me.chkMonofasico.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMonofasico.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMonofasico.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMonofasico.Location = New System.Drawing.Point(6, 45)
        Me.chkMonofasico.Name = "chkMonofasico"
        Me.chkMonofasico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMonofasico.Size = New System.Drawing.Size(97, 17)
        Me.chkMonofasico.TabIndex = 15
        Me.chkMonofasico.Text = "Monofásico até"
        Me.chkMonofasico.UseVisualStyleBackColor = False
        '
        '_lblAux_0
        '
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(13, 23)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(59, 14)
        Me._lblAux_0.TabIndex = 13
        Me._lblAux_0.Text = "Mês/Ano:"
        '
        'opbDesligados
        '
        Me.opbDesligados.BackColor = System.Drawing.SystemColors.Control
        Me.opbDesligados.Checked = True
        Me.opbDesligados.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbDesligados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbDesligados.Location = New System.Drawing.Point(12, 30)
        Me.opbDesligados.Name = "opbDesligados"
        Me.opbDesligados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbDesligados.Size = New System.Drawing.Size(74, 17)
        Me.opbDesligados.TabIndex = 6
        Me.opbDesligados.TabStop = True
        Me.opbDesligados.Text = "Desligados"
        Me.opbDesligados.UseVisualStyleBackColor = False
        '
        'dtpBase
        '
        Me.dtpBase.Location = New System.Drawing.Point(75, 4)
        Me.dtpBase.Name = "dtpBase"
        Me.dtpBase.Size = New System.Drawing.Size(81, 21)
        Me.dtpBase.TabIndex = 1
        '
        'fmeFiltroDesligados
        '
        Me.fmeFiltroDesligados.BackColor = System.Drawing.SystemColors.Control
        Me.fmeFiltroDesligados.Controls.Add(Me.chkCortados)
        Me.fmeFiltroDesligados.Controls.Add(Me.chkDesativados)
        Me.fmeFiltroDesligados.Controls.Add(Me.chkComMedidor)
        Me.fmeFiltroDesligados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeFiltroDesligados.Location = New System.Drawing.Point(8, 30)
        Me.fmeFiltroDesligados.Name = "fmeFiltroDesligados"
        Me.fmeFiltroDesligados.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeFiltroDesligados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeFiltroDesligados.Size = New System.Drawing.Size(149, 118)
        Me.fmeFiltroDesligados.TabIndex = 7
        Me.fmeFiltroDesligados.TabStop = False
        '
        'chkCortados
        '
        Me.chkCortados.BackColor = System.Drawing.SystemColors.Control
        Me.chkCortados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCortados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCortados.Location = New System.Drawing.Point(17, 32)
        Me.chkCortados.Name = "chkCortados"
        Me.chkCortados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCortados.Size = New System.Drawing.Size(105, 17)
        Me.chkCortados.TabIndex = 8
        Me.chkCortados.Text = "Cortados"
        Me.chkCortados.UseVisualStyleBackColor = False
        '
        'chkDesativados
        '
        Me.chkDesativados.BackColor = System.Drawing.SystemColors.Control
        Me.chkDesativados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDesativados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDesativados.Location = New System.Drawing.Point(17, 52)
        Me.chkDesativados.Name = "chkDesativados"
        Me.chkDesativados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDesativados.Size = New System.Drawing.Size(117, 17)
        Me.chkDesativados.TabIndex = 9
        Me.chkDesativados.Text = "Desativados"
        Me.chkDesativados.UseVisualStyleBackColor = False
        '
        'chkComMedidor
        '
        Me.chkComMedidor.BackColor = System.Drawing.SystemColors.Control
        Me.chkComMedidor.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkComMedidor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkComMedidor.Location = New System.Drawing.Point(17, 73)
        Me.chkComMedidor.Name = "chkComMedidor"
        Me.chkComMedidor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkComMedidor.Size = New System.Drawing.Size(117, 17)
        Me.chkComMedidor.TabIndex = 10
        Me.chkComMedidor.Text = "Com Medidor"
        Me.chkComMedidor.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(227, 163)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(81, 25)
        Me.cmdFechar.TabIndex = 22
        Me.cmdFechar.Text = "Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdGerar
        '
        Me.cmdGerar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGerar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGerar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGerar.Location = New System.Drawing.Point(145, 164)
        Me.cmdGerar.Name = "cmdGerar"
        Me.cmdGerar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGerar.Size = New System.Drawing.Size(81, 25)
        Me.cmdGerar.TabIndex = 21
        Me.cmdGerar.Text = "Imprimir"
        Me.cmdGerar.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(8, 211)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(257, 17)
        Me.ProgressBar.TabIndex = 24
        '
        'frmFiltro
        '
        Me.frmFiltro.BackColor = System.Drawing.SystemColors.Control
        Me.frmFiltro.Controls.Add(Me.opbGrupoAB)
        Me.frmFiltro.Controls.Add(Me.opbGrupoB)
        Me.frmFiltro.Controls.Add(Me.opbGrupoA)
        Me.frmFiltro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmFiltro.Location = New System.Drawing.Point(8, 147)
        Me.frmFiltro.Name = "frmFiltro"
        Me.frmFiltro.Padding = New System.Windows.Forms.Padding(0)
        Me.frmFiltro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmFiltro.Size = New System.Drawing.Size(299, 13)
        Me.frmFiltro.TabIndex = 2
        Me.frmFiltro.TabStop = False
        Me.frmFiltro.Text = "Filtro"
        Me.frmFiltro.Visible = False
        '
        'opbGrupoAB
        '
        Me.opbGrupoAB.BackColor = System.Drawing.SystemColors.Control
        Me.opbGrupoAB.Checked = True
        Me.opbGrupoAB.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbGrupoAB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbGrupoAB.Location = New System.Drawing.Point(127, 16)
        Me.opbGrupoAB.Name = "opbGrupoAB"
        Me.opbGrupoAB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoAB.Size = New System.Drawing.Size(85, 16)
        Me.opbGrupoAB.TabIndex = 5
        Me.opbGrupoAB.TabStop = True
        Me.opbGrupoAB.Text = "Grupo A e B"
        Me.opbGrupoAB.UseVisualStyleBackColor = False
        '
        'opbGrupoB
        '
        Me.opbGrupoB.BackColor = System.Drawing.SystemColors.Control
        Me.opbGrupoB.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbGrupoB.Location = New System.Drawing.Point(66, 13)
        Me.opbGrupoB.Name = "opbGrupoB"
        Me.opbGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoB.Size = New System.Drawing.Size(68, 19)
        Me.opbGrupoB.TabIndex = 4
        Me.opbGrupoB.TabStop = True
        Me.opbGrupoB.Text = "Grupo B"
        Me.opbGrupoB.UseVisualStyleBackColor = False
        '
        'opbGrupoA
        '
        Me.opbGrupoA.BackColor = System.Drawing.SystemColors.Control
        Me.opbGrupoA.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbGrupoA.Location = New System.Drawing.Point(6, 10)
        Me.opbGrupoA.Name = "opbGrupoA"
        Me.opbGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoA.Size = New System.Drawing.Size(65, 22)
        Me.opbGrupoA.TabIndex = 3
        Me.opbGrupoA.TabStop = True
        Me.opbGrupoA.Text = "Grupo A"
        Me.opbGrupoA.UseVisualStyleBackColor = False
        '
        '_lblAux_1
        '
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(15, 8)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(64, 13)
        Me._lblAux_1.TabIndex = 0
        Me._lblAux_1.Text = "Período Até:"
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(8, 191)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(299, 17)
        Me.lblInfo.TabIndex = 23
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(264, 211)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 25
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmRelDesligados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(313, 232)
        Me.ControlBox = False
        Me.Controls.Add(Me.opbLigados)
        Me.Controls.Add(Me.fmeFiltroLigados)
        Me.Controls.Add(Me.opbDesligados)
        Me.Controls.Add(Me.dtpBase)
        Me.Controls.Add(Me.fmeFiltroDesligados)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdGerar)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.frmFiltro)
        Me.Controls.Add(Me._lblAux_1)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRelDesligados"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório de Desligados e Ligados por Fase"
        Me.fmeFiltroLigados.ResumeLayout(False)
        Me.fmeFiltroLigados.PerformLayout()
        Me.fmeFiltroDesligados.ResumeLayout(False)
        Me.frmFiltro.ResumeLayout(False)
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
