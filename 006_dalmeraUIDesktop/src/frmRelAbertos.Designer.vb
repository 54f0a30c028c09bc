<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRelAbertos
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents txtValor As System.Windows.Forms.TextBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents chkSomenteTranTit As System.Windows.Forms.CheckBox
	Public WithEvents chkMesAno As System.Windows.Forms.CheckBox
	Public WithEvents chkTipo As System.Windows.Forms.CheckBox
	Public WithEvents opbAbertos As System.Windows.Forms.RadioButton
	Public WithEvents opbArrecadados As System.Windows.Forms.RadioButton
	Public WithEvents opbVencidos As System.Windows.Forms.RadioButton
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents chkGrupoA As System.Windows.Forms.CheckBox
	Public WithEvents chkGrupoB As System.Windows.Forms.CheckBox
	Public WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
	Public WithEvents chkTransfTit As System.Windows.Forms.CheckBox
	Public WithEvents chkDesativados As System.Windows.Forms.CheckBox
	Public WithEvents chkCortados As System.Windows.Forms.CheckBox
	Public WithEvents chkDesligados As System.Windows.Forms.CheckBox
	Public WithEvents chkLigados As System.Windows.Forms.CheckBox
	Public WithEvents _fmeAux_4 As System.Windows.Forms.GroupBox
	Public WithEvents chkJudice As System.Windows.Forms.CheckBox
	Public WithEvents chkReserva As System.Windows.Forms.CheckBox
	Public WithEvents _fmeAux_5 As System.Windows.Forms.GroupBox
	Public WithEvents opbAnalitico As System.Windows.Forms.RadioButton
	Public WithEvents opbSintetico As System.Windows.Forms.RadioButton
	Public WithEvents _fmeAux_6 As System.Windows.Forms.GroupBox
	Public WithEvents dtpInicio As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpFinal As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
	Public WithEvents lvsClasses As System.Windows.Forms.ListView
	Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents cmdEmitir As System.Windows.Forms.Button
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtValor = New System.Windows.Forms.TextBox
		Me.cmdFechar = New System.Windows.Forms.Button
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox
		Me.chktodos = New System.Windows.Forms.CheckBox
		Me.chkSomenteTranTit = New System.Windows.Forms.CheckBox
		Me.chkMesAno = New System.Windows.Forms.CheckBox
		Me.chkTipo = New System.Windows.Forms.CheckBox
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox
		Me.opbAbertos = New System.Windows.Forms.RadioButton
		Me.opbArrecadados = New System.Windows.Forms.RadioButton
		Me.opbVencidos = New System.Windows.Forms.RadioButton
		Me._fmeAux_3 = New System.Windows.Forms.GroupBox
		Me.chkGrupoA = New System.Windows.Forms.CheckBox
		Me.chkGrupoB = New System.Windows.Forms.CheckBox
		Me._fmeAux_4 = New System.Windows.Forms.GroupBox
		Me.chkTransfTit = New System.Windows.Forms.CheckBox
		Me.chkDesativados = New System.Windows.Forms.CheckBox
		Me.chkCortados = New System.Windows.Forms.CheckBox
		Me.chkDesligados = New System.Windows.Forms.CheckBox
		Me.chkLigados = New System.Windows.Forms.CheckBox
		Me._fmeAux_5 = New System.Windows.Forms.GroupBox
		Me.chkJudice = New System.Windows.Forms.CheckBox
		Me.chkReserva = New System.Windows.Forms.CheckBox
		Me._fmeAux_6 = New System.Windows.Forms.GroupBox
		Me.opbAnalitico = New System.Windows.Forms.RadioButton
		Me.opbSintetico = New System.Windows.Forms.RadioButton
		Me._fmeAux_2 = New System.Windows.Forms.GroupBox
		Me.dtpInicio = New System.Windows.Forms.DateTimePicker
		Me.dtpFinal = New System.Windows.Forms.DateTimePicker
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me.lvsClasses = New System.Windows.Forms.ListView
		Me.dtpMesAno = New System.Windows.Forms.DateTimePicker
		Me.cmdEmitir = New System.Windows.Forms.Button
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me._lblAux_4 = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblPerc = New System.Windows.Forms.Label
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me._fmeAux_0.SuspendLayout()
		Me._fmeAux_1.SuspendLayout()
		Me._fmeAux_3.SuspendLayout()
		Me._fmeAux_4.SuspendLayout()
		Me._fmeAux_5.SuspendLayout()
		Me._fmeAux_6.SuspendLayout()
		Me._fmeAux_2.SuspendLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'txtValor
		'
		Me.txtValor.AcceptsReturn = True
		Me.txtValor.BackColor = System.Drawing.SystemColors.Window
		Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtValor.Location = New System.Drawing.Point(87, 444)
		Me.txtValor.MaxLength = 0
		Me.txtValor.Name = "txtValor"
		Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtValor.Size = New System.Drawing.Size(78, 24)
		Me.txtValor.TabIndex = 35
		Me.txtValor.TabStop = False
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(209, 512)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(84, 30)
		Me.cmdFechar.TabIndex = 28
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'_fmeAux_0
		'
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.chktodos)
		Me._fmeAux_0.Controls.Add(Me.chkSomenteTranTit)
		Me._fmeAux_0.Controls.Add(Me.chkMesAno)
		Me._fmeAux_0.Controls.Add(Me.chkTipo)
		Me._fmeAux_0.Controls.Add(Me._fmeAux_1)
		Me._fmeAux_0.Controls.Add(Me._fmeAux_3)
		Me._fmeAux_0.Controls.Add(Me._fmeAux_4)
		Me._fmeAux_0.Controls.Add(Me._fmeAux_5)
		Me._fmeAux_0.Controls.Add(Me._fmeAux_6)
		Me._fmeAux_0.Controls.Add(Me._fmeAux_2)
		Me._fmeAux_0.Controls.Add(Me.lvsClasses)
		Me._fmeAux_0.Controls.Add(Me.dtpMesAno)
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(6, -3)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(296, 440)
		Me._fmeAux_0.TabIndex = 0
		Me._fmeAux_0.TabStop = False
		'
		'chktodos
		'
		Me.chktodos.AutoSize = True
		Me.chktodos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chktodos.Location = New System.Drawing.Point(109, 95)
		Me.chktodos.Name = "chktodos"
		Me.chktodos.Size = New System.Drawing.Size(124, 21)
		Me.chktodos.TabIndex = 35
		Me.chktodos.Text = "Marcar Todos"
		Me.chktodos.UseVisualStyleBackColor = True
		'
		'chkSomenteTranTit
		'
		Me.chkSomenteTranTit.BackColor = System.Drawing.SystemColors.Control
		Me.chkSomenteTranTit.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSomenteTranTit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSomenteTranTit.Location = New System.Drawing.Point(6, 422)
		Me.chkSomenteTranTit.Name = "chkSomenteTranTit"
		Me.chkSomenteTranTit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSomenteTranTit.Size = New System.Drawing.Size(284, 15)
		Me.chkSomenteTranTit.TabIndex = 34
		Me.chkSomenteTranTit.Text = "Considerar somente as Transferências de Titularidade"
		Me.chkSomenteTranTit.UseVisualStyleBackColor = False
		'
		'chkMesAno
		'
		Me.chkMesAno.BackColor = System.Drawing.SystemColors.Control
		Me.chkMesAno.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMesAno.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMesAno.Location = New System.Drawing.Point(6, 404)
		Me.chkMesAno.Name = "chkMesAno"
		Me.chkMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMesAno.Size = New System.Drawing.Size(218, 16)
		Me.chkMesAno.TabIndex = 22
		Me.chkMesAno.Text = "Considerar somente faturamento"
		Me.chkMesAno.UseVisualStyleBackColor = False
		'
		'chkTipo
		'
		Me.chkTipo.BackColor = System.Drawing.SystemColors.Control
		Me.chkTipo.Checked = True
		Me.chkTipo.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkTipo.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTipo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTipo.Location = New System.Drawing.Point(6, 385)
		Me.chkTipo.Name = "chkTipo"
		Me.chkTipo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTipo.Size = New System.Drawing.Size(283, 18)
		Me.chkTipo.TabIndex = 21
		Me.chkTipo.Text = "Desconsiderar as U.C. pagas após período informado."
		Me.chkTipo.UseVisualStyleBackColor = False
		'
		'_fmeAux_1
		'
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.opbAbertos)
		Me._fmeAux_1.Controls.Add(Me.opbArrecadados)
		Me._fmeAux_1.Controls.Add(Me.opbVencidos)
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(6, 8)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(97, 85)
		Me._fmeAux_1.TabIndex = 1
		Me._fmeAux_1.TabStop = False
		Me._fmeAux_1.Text = "Opções"
		'
		'opbAbertos
		'
		Me.opbAbertos.BackColor = System.Drawing.SystemColors.Control
		Me.opbAbertos.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbAbertos.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbAbertos.Location = New System.Drawing.Point(8, 63)
		Me.opbAbertos.Name = "opbAbertos"
		Me.opbAbertos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbAbertos.Size = New System.Drawing.Size(86, 17)
		Me.opbAbertos.TabIndex = 4
		Me.opbAbertos.TabStop = True
		Me.opbAbertos.Text = "em Abertos"
		Me.opbAbertos.UseVisualStyleBackColor = False
		'
		'opbArrecadados
		'
		Me.opbArrecadados.BackColor = System.Drawing.SystemColors.Control
		Me.opbArrecadados.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbArrecadados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbArrecadados.Location = New System.Drawing.Point(8, 40)
		Me.opbArrecadados.Name = "opbArrecadados"
		Me.opbArrecadados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbArrecadados.Size = New System.Drawing.Size(86, 17)
		Me.opbArrecadados.TabIndex = 3
		Me.opbArrecadados.TabStop = True
		Me.opbArrecadados.Text = "Arrecadados"
		Me.opbArrecadados.UseVisualStyleBackColor = False
		'
		'opbVencidos
		'
		Me.opbVencidos.BackColor = System.Drawing.SystemColors.Control
		Me.opbVencidos.Checked = True
		Me.opbVencidos.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbVencidos.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbVencidos.Location = New System.Drawing.Point(8, 19)
		Me.opbVencidos.Name = "opbVencidos"
		Me.opbVencidos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbVencidos.Size = New System.Drawing.Size(86, 16)
		Me.opbVencidos.TabIndex = 2
		Me.opbVencidos.TabStop = True
		Me.opbVencidos.Text = "Vencidos"
		Me.opbVencidos.UseVisualStyleBackColor = False
		'
		'_fmeAux_3
		'
		Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_3.Controls.Add(Me.chkGrupoA)
		Me._fmeAux_3.Controls.Add(Me.chkGrupoB)
		Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
		Me._fmeAux_3.Location = New System.Drawing.Point(6, 94)
		Me._fmeAux_3.Name = "_fmeAux_3"
		Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_3.Size = New System.Drawing.Size(97, 49)
		Me._fmeAux_3.TabIndex = 10
		Me._fmeAux_3.TabStop = False
		Me._fmeAux_3.Text = "Grupo"
		'
		'chkGrupoA
		'
		Me.chkGrupoA.BackColor = System.Drawing.SystemColors.Control
		Me.chkGrupoA.Checked = True
		Me.chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkGrupoA.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkGrupoA.Location = New System.Drawing.Point(12, 22)
		Me.chkGrupoA.Name = "chkGrupoA"
		Me.chkGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkGrupoA.Size = New System.Drawing.Size(31, 16)
		Me.chkGrupoA.TabIndex = 11
		Me.chkGrupoA.Text = "A"
		Me.chkGrupoA.UseVisualStyleBackColor = False
		'
		'chkGrupoB
		'
		Me.chkGrupoB.BackColor = System.Drawing.SystemColors.Control
		Me.chkGrupoB.Checked = True
		Me.chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkGrupoB.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkGrupoB.Location = New System.Drawing.Point(47, 22)
		Me.chkGrupoB.Name = "chkGrupoB"
		Me.chkGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkGrupoB.Size = New System.Drawing.Size(34, 16)
		Me.chkGrupoB.TabIndex = 12
		Me.chkGrupoB.Text = "B"
		Me.chkGrupoB.UseVisualStyleBackColor = False
		'
		'_fmeAux_4
		'
		Me._fmeAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_4.Controls.Add(Me.chkTransfTit)
		Me._fmeAux_4.Controls.Add(Me.chkDesativados)
		Me._fmeAux_4.Controls.Add(Me.chkCortados)
		Me._fmeAux_4.Controls.Add(Me.chkDesligados)
		Me._fmeAux_4.Controls.Add(Me.chkLigados)
		Me._fmeAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_4, CType(4, Short))
		Me._fmeAux_4.Location = New System.Drawing.Point(6, 142)
		Me._fmeAux_4.Name = "_fmeAux_4"
		Me._fmeAux_4.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_4.Size = New System.Drawing.Size(97, 121)
		Me._fmeAux_4.TabIndex = 13
		Me._fmeAux_4.TabStop = False
		Me._fmeAux_4.Text = "Situação"
		'
		'chkTransfTit
		'
		Me.chkTransfTit.BackColor = System.Drawing.SystemColors.Control
		Me.chkTransfTit.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTransfTit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTransfTit.Location = New System.Drawing.Point(6, 100)
		Me.chkTransfTit.Name = "chkTransfTit"
		Me.chkTransfTit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTransfTit.Size = New System.Drawing.Size(80, 16)
		Me.chkTransfTit.TabIndex = 33
		Me.chkTransfTit.Text = "Transf.Tit."
		Me.chkTransfTit.UseVisualStyleBackColor = False
		'
		'chkDesativados
		'
		Me.chkDesativados.BackColor = System.Drawing.SystemColors.Control
		Me.chkDesativados.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDesativados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDesativados.Location = New System.Drawing.Point(6, 81)
		Me.chkDesativados.Name = "chkDesativados"
		Me.chkDesativados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDesativados.Size = New System.Drawing.Size(80, 16)
		Me.chkDesativados.TabIndex = 32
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
		Me.chkCortados.Location = New System.Drawing.Point(6, 60)
		Me.chkCortados.Name = "chkCortados"
		Me.chkCortados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCortados.Size = New System.Drawing.Size(80, 16)
		Me.chkCortados.TabIndex = 31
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
		Me.chkDesligados.Location = New System.Drawing.Point(6, 39)
		Me.chkDesligados.Name = "chkDesligados"
		Me.chkDesligados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDesligados.Size = New System.Drawing.Size(80, 17)
		Me.chkDesligados.TabIndex = 30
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
		Me.chkLigados.Location = New System.Drawing.Point(6, 18)
		Me.chkLigados.Name = "chkLigados"
		Me.chkLigados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLigados.Size = New System.Drawing.Size(80, 16)
		Me.chkLigados.TabIndex = 29
		Me.chkLigados.Text = "Ligados"
		Me.chkLigados.UseVisualStyleBackColor = False
		'
		'_fmeAux_5
		'
		Me._fmeAux_5.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_5.Controls.Add(Me.chkJudice)
		Me._fmeAux_5.Controls.Add(Me.chkReserva)
		Me._fmeAux_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_5, CType(5, Short))
		Me._fmeAux_5.Location = New System.Drawing.Point(6, 263)
		Me._fmeAux_5.Name = "_fmeAux_5"
		Me._fmeAux_5.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_5.Size = New System.Drawing.Size(97, 61)
		Me._fmeAux_5.TabIndex = 14
		Me._fmeAux_5.TabStop = False
		Me._fmeAux_5.Text = "Considerar"
		'
		'chkJudice
		'
		Me.chkJudice.BackColor = System.Drawing.SystemColors.Control
		Me.chkJudice.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkJudice.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkJudice.Location = New System.Drawing.Point(8, 18)
		Me.chkJudice.Name = "chkJudice"
		Me.chkJudice.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkJudice.Size = New System.Drawing.Size(65, 17)
		Me.chkJudice.TabIndex = 15
		Me.chkJudice.Text = "Júdice"
		Me.chkJudice.UseVisualStyleBackColor = False
		'
		'chkReserva
		'
		Me.chkReserva.BackColor = System.Drawing.SystemColors.Control
		Me.chkReserva.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkReserva.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkReserva.Location = New System.Drawing.Point(8, 37)
		Me.chkReserva.Name = "chkReserva"
		Me.chkReserva.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkReserva.Size = New System.Drawing.Size(71, 16)
		Me.chkReserva.TabIndex = 16
		Me.chkReserva.Text = "Reseva"
		Me.chkReserva.UseVisualStyleBackColor = False
		'
		'_fmeAux_6
		'
		Me._fmeAux_6.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_6.Controls.Add(Me.opbAnalitico)
		Me._fmeAux_6.Controls.Add(Me.opbSintetico)
		Me._fmeAux_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_6, CType(6, Short))
		Me._fmeAux_6.Location = New System.Drawing.Point(6, 324)
		Me._fmeAux_6.Name = "_fmeAux_6"
		Me._fmeAux_6.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_6.Size = New System.Drawing.Size(97, 56)
		Me._fmeAux_6.TabIndex = 17
		Me._fmeAux_6.TabStop = False
		Me._fmeAux_6.Text = "Tipo"
		'
		'opbAnalitico
		'
		Me.opbAnalitico.BackColor = System.Drawing.SystemColors.Control
		Me.opbAnalitico.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbAnalitico.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbAnalitico.Location = New System.Drawing.Point(7, 36)
		Me.opbAnalitico.Name = "opbAnalitico"
		Me.opbAnalitico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbAnalitico.Size = New System.Drawing.Size(76, 17)
		Me.opbAnalitico.TabIndex = 19
		Me.opbAnalitico.TabStop = True
		Me.opbAnalitico.Text = "Analítico"
		Me.opbAnalitico.UseVisualStyleBackColor = False
		'
		'opbSintetico
		'
		Me.opbSintetico.BackColor = System.Drawing.SystemColors.Control
		Me.opbSintetico.Checked = True
		Me.opbSintetico.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbSintetico.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbSintetico.Location = New System.Drawing.Point(7, 15)
		Me.opbSintetico.Name = "opbSintetico"
		Me.opbSintetico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbSintetico.Size = New System.Drawing.Size(76, 20)
		Me.opbSintetico.TabIndex = 18
		Me.opbSintetico.TabStop = True
		Me.opbSintetico.Text = "Sintético"
		Me.opbSintetico.UseVisualStyleBackColor = False
		'
		'_fmeAux_2
		'
		Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_2.Controls.Add(Me.dtpInicio)
		Me._fmeAux_2.Controls.Add(Me.dtpFinal)
		Me._fmeAux_2.Controls.Add(Me._lblAux_1)
		Me._fmeAux_2.Controls.Add(Me._lblAux_0)
		Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
		Me._fmeAux_2.Location = New System.Drawing.Point(109, 8)
		Me._fmeAux_2.Name = "_fmeAux_2"
		Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_2.Size = New System.Drawing.Size(185, 85)
		Me._fmeAux_2.TabIndex = 5
		Me._fmeAux_2.TabStop = False
		Me._fmeAux_2.Text = "Período"
		'
		'dtpInicio
		'
		Me.dtpInicio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpInicio.Location = New System.Drawing.Point(58, 17)
		Me.dtpInicio.Name = "dtpInicio"
		Me.dtpInicio.Size = New System.Drawing.Size(89, 24)
		Me.dtpInicio.TabIndex = 7
		'
		'dtpFinal
		'
		Me.dtpFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpFinal.Location = New System.Drawing.Point(58, 48)
		Me.dtpFinal.Name = "dtpFinal"
		Me.dtpFinal.Size = New System.Drawing.Size(89, 24)
		Me.dtpFinal.TabIndex = 9
		'
		'_lblAux_1
		'
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(16, 52)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(34, 15)
		Me._lblAux_1.TabIndex = 8
		Me._lblAux_1.Text = "até"
		'
		'_lblAux_0
		'
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(16, 21)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(31, 16)
		Me._lblAux_0.TabIndex = 6
		Me._lblAux_0.Text = "de"
		'
		'lvsClasses
		'
		Me.lvsClasses.BackColor = System.Drawing.SystemColors.Window
		Me.lvsClasses.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lvsClasses.CheckBoxes = True
		Me.lvsClasses.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvsClasses.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvsClasses.FullRowSelect = True
		Me.lvsClasses.HideSelection = False
		Me.lvsClasses.LabelWrap = False
		Me.lvsClasses.Location = New System.Drawing.Point(109, 116)
		Me.lvsClasses.Name = "lvsClasses"
		Me.lvsClasses.Size = New System.Drawing.Size(177, 259)
		Me.lvsClasses.TabIndex = 20
		Me.lvsClasses.UseCompatibleStateImageBehavior = False
		Me.lvsClasses.View = System.Windows.Forms.View.Details
		'
		'dtpMesAno
		'
		Me.dtpMesAno.Location = New System.Drawing.Point(224, 400)
		Me.dtpMesAno.Name = "dtpMesAno"
		Me.dtpMesAno.Size = New System.Drawing.Size(65, 24)
		Me.dtpMesAno.TabIndex = 23
		'
		'cmdEmitir
		'
		Me.cmdEmitir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEmitir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEmitir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEmitir.Location = New System.Drawing.Point(124, 512)
		Me.cmdEmitir.Name = "cmdEmitir"
		Me.cmdEmitir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEmitir.Size = New System.Drawing.Size(84, 30)
		Me.cmdEmitir.TabIndex = 27
		Me.cmdEmitir.Text = "&Emitir"
		Me.cmdEmitir.UseVisualStyleBackColor = False
		'
		'ProgressBar
		'
		Me.ProgressBar.Location = New System.Drawing.Point(6, 488)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(246, 17)
		Me.ProgressBar.TabIndex = 25
		'
		'_lblAux_4
		'
		Me._lblAux_4.AutoSize = True
		Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
		Me._lblAux_4.Location = New System.Drawing.Point(10, 448)
		Me._lblAux_4.Name = "_lblAux_4"
		Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_4.Size = New System.Drawing.Size(102, 17)
		Me._lblAux_4.TabIndex = 36
		Me._lblAux_4.Text = "Valor Acima de:"
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(6, 472)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(289, 17)
		Me.lblInfo.TabIndex = 24
		'
		'lblPerc
		'
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(252, 488)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 26
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'frmRelAbertos
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(308, 563)
		Me.ControlBox = False
		Me.Controls.Add(Me.txtValor)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me._fmeAux_0)
		Me.Controls.Add(Me.cmdEmitir)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me._lblAux_4)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.lblPerc)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRelAbertos"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Consumidores Vencidos/Arrecadados"
		Me._fmeAux_0.ResumeLayout(False)
		Me._fmeAux_0.PerformLayout()
		Me._fmeAux_1.ResumeLayout(False)
		Me._fmeAux_3.ResumeLayout(False)
		Me._fmeAux_4.ResumeLayout(False)
		Me._fmeAux_5.ResumeLayout(False)
		Me._fmeAux_6.ResumeLayout(False)
		Me._fmeAux_2.ResumeLayout(False)
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents chktodos As System.Windows.Forms.CheckBox
End Class
