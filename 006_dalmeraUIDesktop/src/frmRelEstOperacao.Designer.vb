<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelEstOperacao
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
	Public WithEvents lvsCidades As System.Windows.Forms.ListView
	Public WithEvents FrameCidades As System.Windows.Forms.GroupBox
	Public WithEvents opbDtPagto As System.Windows.Forms.RadioButton
	Public WithEvents opbDtEmissao As System.Windows.Forms.RadioButton
	Public WithEvents opbDtApres As System.Windows.Forms.RadioButton
	Public WithEvents opbDtLeitAtu As System.Windows.Forms.RadioButton
	Public WithEvents opbDtLeitAnt As System.Windows.Forms.RadioButton
	Public WithEvents opbDtVencto As System.Windows.Forms.RadioButton
	Public WithEvents opbMesAnoFat As System.Windows.Forms.RadioButton
	Public WithEvents FrameDatas As System.Windows.Forms.GroupBox
	Public WithEvents chkGrupoAB As System.Windows.Forms.CheckBox
	Public WithEvents chkGrupoB As System.Windows.Forms.CheckBox
	Public WithEvents chkGrupoA As System.Windows.Forms.CheckBox
	Public WithEvents FrameGrupo As System.Windows.Forms.GroupBox
	Public WithEvents lvsClasses As System.Windows.Forms.ListView
	Public WithEvents FrameClasses As System.Windows.Forms.GroupBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdEmitir As System.Windows.Forms.Button
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents opbAnalitico As System.Windows.Forms.RadioButton
	Public WithEvents opbSintetico As System.Windows.Forms.RadioButton
	Public WithEvents FrameTipo As System.Windows.Forms.GroupBox
	Public WithEvents opbFaturado As System.Windows.Forms.RadioButton
	Public WithEvents opbConsumo As System.Windows.Forms.RadioButton
	Public WithEvents FrameConsumo As System.Windows.Forms.GroupBox
	Public WithEvents opbMesAno As System.Windows.Forms.RadioButton
	Public WithEvents opbPeriodo As System.Windows.Forms.RadioButton
	Public WithEvents DTPInicial As System.Windows.Forms.DateTimePicker
	Public WithEvents DTPMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents DTPFinal As System.Windows.Forms.DateTimePicker
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents FrameSelecao As System.Windows.Forms.GroupBox
	Public WithEvents chkKvarh As System.Windows.Forms.CheckBox
	Public WithEvents chkKw As System.Windows.Forms.CheckBox
	Public WithEvents chkKwh As System.Windows.Forms.CheckBox
	Public WithEvents FrameValor As System.Windows.Forms.GroupBox
	Public WithEvents lblStatus1 As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FrameCidades = New System.Windows.Forms.GroupBox
        Me.chkTodasCidades = New System.Windows.Forms.CheckBox
        Me.lvsCidades = New System.Windows.Forms.ListView
        Me.FrameDatas = New System.Windows.Forms.GroupBox
        Me.opbDtPagto = New System.Windows.Forms.RadioButton
        Me.opbDtEmissao = New System.Windows.Forms.RadioButton
        Me.opbDtApres = New System.Windows.Forms.RadioButton
        Me.opbDtLeitAtu = New System.Windows.Forms.RadioButton
        Me.opbDtLeitAnt = New System.Windows.Forms.RadioButton
        Me.opbDtVencto = New System.Windows.Forms.RadioButton
        Me.opbMesAnoFat = New System.Windows.Forms.RadioButton
        Me.FrameGrupo = New System.Windows.Forms.GroupBox
        Me.chkGrupoAB = New System.Windows.Forms.CheckBox
        Me.chkGrupoB = New System.Windows.Forms.CheckBox
        Me.chkGrupoA = New System.Windows.Forms.CheckBox
        Me.FrameClasses = New System.Windows.Forms.GroupBox
        Me.chkTodasClasses = New System.Windows.Forms.CheckBox
        Me.lvsClasses = New System.Windows.Forms.ListView
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.cmdEmitir = New System.Windows.Forms.Button
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.FrameTipo = New System.Windows.Forms.GroupBox
        Me.opbAnalitico = New System.Windows.Forms.RadioButton
        Me.opbSintetico = New System.Windows.Forms.RadioButton
        Me.FrameConsumo = New System.Windows.Forms.GroupBox
        Me.opbFaturado = New System.Windows.Forms.RadioButton
        Me.opbConsumo = New System.Windows.Forms.RadioButton
        Me.FrameSelecao = New System.Windows.Forms.GroupBox
        Me.opbMesAno = New System.Windows.Forms.RadioButton
        Me.opbPeriodo = New System.Windows.Forms.RadioButton
        Me.DTPInicial = New System.Windows.Forms.DateTimePicker
        Me.DTPMesAno = New System.Windows.Forms.DateTimePicker
        Me.DTPFinal = New System.Windows.Forms.DateTimePicker
        Me._Label1_0 = New System.Windows.Forms.Label
        Me.FrameValor = New System.Windows.Forms.GroupBox
        Me.chkKvarh = New System.Windows.Forms.CheckBox
        Me.chkKw = New System.Windows.Forms.CheckBox
        Me.chkKwh = New System.Windows.Forms.CheckBox
        Me.lblStatus1 = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblPerc = New System.Windows.Forms.Label
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.FrameCidades.SuspendLayout()
        Me.FrameDatas.SuspendLayout()
        Me.FrameGrupo.SuspendLayout()
        Me.FrameClasses.SuspendLayout()
        Me.FrameTipo.SuspendLayout()
        Me.FrameConsumo.SuspendLayout()
        Me.FrameSelecao.SuspendLayout()
        Me.FrameValor.SuspendLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FrameCidades
        '
        Me.FrameCidades.BackColor = System.Drawing.SystemColors.Control
        Me.FrameCidades.Controls.Add(Me.chkTodasCidades)
        Me.FrameCidades.Controls.Add(Me.lvsCidades)
        Me.FrameCidades.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameCidades.Location = New System.Drawing.Point(479, 3)
        Me.FrameCidades.Name = "FrameCidades"
        Me.FrameCidades.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameCidades.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameCidades.Size = New System.Drawing.Size(339, 243)
        Me.FrameCidades.TabIndex = 31
        Me.FrameCidades.TabStop = False
        '
        'chkTodasCidades
        '
        Me.chkTodasCidades.AutoSize = True
        Me.chkTodasCidades.Checked = True
        Me.chkTodasCidades.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTodasCidades.Location = New System.Drawing.Point(8, 9)
        Me.chkTodasCidades.Name = "chkTodasCidades"
        Me.chkTodasCidades.Size = New System.Drawing.Size(91, 17)
        Me.chkTodasCidades.TabIndex = 33
        Me.chkTodasCidades.Text = "Marcar Todas"
        Me.chkTodasCidades.UseVisualStyleBackColor = True
        '
        'lvsCidades
        '
        Me.lvsCidades.BackColor = System.Drawing.SystemColors.Window
        Me.lvsCidades.CheckBoxes = True
        Me.lvsCidades.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvsCidades.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvsCidades.FullRowSelect = True
        Me.lvsCidades.GridLines = True
        Me.lvsCidades.HideSelection = False
        Me.lvsCidades.LabelWrap = False
        Me.lvsCidades.Location = New System.Drawing.Point(8, 28)
        Me.lvsCidades.Name = "lvsCidades"
        Me.lvsCidades.Size = New System.Drawing.Size(323, 209)
        Me.lvsCidades.TabIndex = 32
        Me.lvsCidades.UseCompatibleStateImageBehavior = False
        Me.lvsCidades.View = System.Windows.Forms.View.Details
        '
        'FrameDatas
        '
        Me.FrameDatas.BackColor = System.Drawing.SystemColors.Control
        Me.FrameDatas.Controls.Add(Me.opbDtPagto)
        Me.FrameDatas.Controls.Add(Me.opbDtEmissao)
        Me.FrameDatas.Controls.Add(Me.opbDtApres)
        Me.FrameDatas.Controls.Add(Me.opbDtLeitAtu)
        Me.FrameDatas.Controls.Add(Me.opbDtLeitAnt)
        Me.FrameDatas.Controls.Add(Me.opbDtVencto)
        Me.FrameDatas.Controls.Add(Me.opbMesAnoFat)
        Me.FrameDatas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameDatas.Location = New System.Drawing.Point(90, 92)
        Me.FrameDatas.Name = "FrameDatas"
        Me.FrameDatas.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameDatas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameDatas.Size = New System.Drawing.Size(176, 154)
        Me.FrameDatas.TabIndex = 21
        Me.FrameDatas.TabStop = False
        Me.FrameDatas.Text = "Seleção de Datas"
        '
        'opbDtPagto
        '
        Me.opbDtPagto.BackColor = System.Drawing.SystemColors.Control
        Me.opbDtPagto.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbDtPagto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbDtPagto.Location = New System.Drawing.Point(13, 126)
        Me.opbDtPagto.Name = "opbDtPagto"
        Me.opbDtPagto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbDtPagto.Size = New System.Drawing.Size(130, 19)
        Me.opbDtPagto.TabIndex = 28
        Me.opbDtPagto.TabStop = True
        Me.opbDtPagto.Text = "Data de Pagamento"
        Me.opbDtPagto.UseVisualStyleBackColor = False
        '
        'opbDtEmissao
        '
        Me.opbDtEmissao.BackColor = System.Drawing.SystemColors.Control
        Me.opbDtEmissao.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbDtEmissao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbDtEmissao.Location = New System.Drawing.Point(13, 108)
        Me.opbDtEmissao.Name = "opbDtEmissao"
        Me.opbDtEmissao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbDtEmissao.Size = New System.Drawing.Size(130, 19)
        Me.opbDtEmissao.TabIndex = 27
        Me.opbDtEmissao.TabStop = True
        Me.opbDtEmissao.Text = "Data da Emissão"
        Me.opbDtEmissao.UseVisualStyleBackColor = False
        '
        'opbDtApres
        '
        Me.opbDtApres.BackColor = System.Drawing.SystemColors.Control
        Me.opbDtApres.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbDtApres.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbDtApres.Location = New System.Drawing.Point(13, 90)
        Me.opbDtApres.Name = "opbDtApres"
        Me.opbDtApres.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbDtApres.Size = New System.Drawing.Size(130, 19)
        Me.opbDtApres.TabIndex = 26
        Me.opbDtApres.TabStop = True
        Me.opbDtApres.Text = "Data de Apresentação"
        Me.opbDtApres.UseVisualStyleBackColor = False
        '
        'opbDtLeitAtu
        '
        Me.opbDtLeitAtu.BackColor = System.Drawing.SystemColors.Control
        Me.opbDtLeitAtu.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbDtLeitAtu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbDtLeitAtu.Location = New System.Drawing.Point(13, 72)
        Me.opbDtLeitAtu.Name = "opbDtLeitAtu"
        Me.opbDtLeitAtu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbDtLeitAtu.Size = New System.Drawing.Size(130, 19)
        Me.opbDtLeitAtu.TabIndex = 25
        Me.opbDtLeitAtu.TabStop = True
        Me.opbDtLeitAtu.Text = "Data Leitura"
        Me.opbDtLeitAtu.UseVisualStyleBackColor = False
        '
        'opbDtLeitAnt
        '
        Me.opbDtLeitAnt.BackColor = System.Drawing.SystemColors.Control
        Me.opbDtLeitAnt.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbDtLeitAnt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbDtLeitAnt.Location = New System.Drawing.Point(13, 54)
        Me.opbDtLeitAnt.Name = "opbDtLeitAnt"
        Me.opbDtLeitAnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbDtLeitAnt.Size = New System.Drawing.Size(130, 19)
        Me.opbDtLeitAnt.TabIndex = 24
        Me.opbDtLeitAnt.TabStop = True
        Me.opbDtLeitAnt.Text = "Data Leitura Anterior"
        Me.opbDtLeitAnt.UseVisualStyleBackColor = False
        '
        'opbDtVencto
        '
        Me.opbDtVencto.BackColor = System.Drawing.SystemColors.Control
        Me.opbDtVencto.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbDtVencto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbDtVencto.Location = New System.Drawing.Point(13, 36)
        Me.opbDtVencto.Name = "opbDtVencto"
        Me.opbDtVencto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbDtVencto.Size = New System.Drawing.Size(130, 19)
        Me.opbDtVencto.TabIndex = 23
        Me.opbDtVencto.TabStop = True
        Me.opbDtVencto.Text = "Data Vencimento"
        Me.opbDtVencto.UseVisualStyleBackColor = False
        '
        'opbMesAnoFat
        '
        Me.opbMesAnoFat.BackColor = System.Drawing.SystemColors.Control
        Me.opbMesAnoFat.Checked = True
        Me.opbMesAnoFat.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbMesAnoFat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbMesAnoFat.Location = New System.Drawing.Point(13, 17)
        Me.opbMesAnoFat.Name = "opbMesAnoFat"
        Me.opbMesAnoFat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbMesAnoFat.Size = New System.Drawing.Size(130, 19)
        Me.opbMesAnoFat.TabIndex = 22
        Me.opbMesAnoFat.TabStop = True
        Me.opbMesAnoFat.Text = "Mês/Ano Faturado"
        Me.opbMesAnoFat.UseVisualStyleBackColor = False
        '
        'FrameGrupo
        '
        Me.FrameGrupo.BackColor = System.Drawing.SystemColors.Control
        Me.FrameGrupo.Controls.Add(Me.chkGrupoAB)
        Me.FrameGrupo.Controls.Add(Me.chkGrupoB)
        Me.FrameGrupo.Controls.Add(Me.chkGrupoA)
        Me.FrameGrupo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameGrupo.Location = New System.Drawing.Point(5, 3)
        Me.FrameGrupo.Name = "FrameGrupo"
        Me.FrameGrupo.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameGrupo.Size = New System.Drawing.Size(82, 68)
        Me.FrameGrupo.TabIndex = 0
        Me.FrameGrupo.TabStop = False
        Me.FrameGrupo.Text = "Grupos"
        '
        'chkGrupoAB
        '
        Me.chkGrupoAB.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoAB.Checked = True
        Me.chkGrupoAB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoAB.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoAB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoAB.Location = New System.Drawing.Point(18, 47)
        Me.chkGrupoAB.Name = "chkGrupoAB"
        Me.chkGrupoAB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoAB.Size = New System.Drawing.Size(53, 17)
        Me.chkGrupoAB.TabIndex = 3
        Me.chkGrupoAB.Text = "A+ B"
        Me.chkGrupoAB.UseVisualStyleBackColor = False
        '
        'chkGrupoB
        '
        Me.chkGrupoB.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoB.Checked = True
        Me.chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoB.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoB.Location = New System.Drawing.Point(18, 31)
        Me.chkGrupoB.Name = "chkGrupoB"
        Me.chkGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoB.Size = New System.Drawing.Size(53, 17)
        Me.chkGrupoB.TabIndex = 2
        Me.chkGrupoB.Text = "B"
        Me.chkGrupoB.UseVisualStyleBackColor = False
        '
        'chkGrupoA
        '
        Me.chkGrupoA.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoA.Checked = True
        Me.chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoA.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoA.Location = New System.Drawing.Point(18, 15)
        Me.chkGrupoA.Name = "chkGrupoA"
        Me.chkGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoA.Size = New System.Drawing.Size(53, 17)
        Me.chkGrupoA.TabIndex = 1
        Me.chkGrupoA.Text = "A"
        Me.chkGrupoA.UseVisualStyleBackColor = False
        '
        'FrameClasses
        '
        Me.FrameClasses.BackColor = System.Drawing.SystemColors.Control
        Me.FrameClasses.Controls.Add(Me.chkTodasClasses)
        Me.FrameClasses.Controls.Add(Me.lvsClasses)
        Me.FrameClasses.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameClasses.Location = New System.Drawing.Point(270, 3)
        Me.FrameClasses.Name = "FrameClasses"
        Me.FrameClasses.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameClasses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameClasses.Size = New System.Drawing.Size(204, 243)
        Me.FrameClasses.TabIndex = 29
        Me.FrameClasses.TabStop = False
        '
        'chkTodasClasses
        '
        Me.chkTodasClasses.AutoSize = True
        Me.chkTodasClasses.Checked = True
        Me.chkTodasClasses.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTodasClasses.Location = New System.Drawing.Point(8, 9)
        Me.chkTodasClasses.Name = "chkTodasClasses"
        Me.chkTodasClasses.Size = New System.Drawing.Size(91, 17)
        Me.chkTodasClasses.TabIndex = 31
        Me.chkTodasClasses.Text = "Marcar Todas"
        Me.chkTodasClasses.UseVisualStyleBackColor = True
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
        Me.lvsClasses.Location = New System.Drawing.Point(8, 28)
        Me.lvsClasses.Name = "lvsClasses"
        Me.lvsClasses.Size = New System.Drawing.Size(187, 206)
        Me.lvsClasses.TabIndex = 30
        Me.lvsClasses.UseCompatibleStateImageBehavior = False
        Me.lvsClasses.View = System.Windows.Forms.View.Details
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(744, 264)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 58)
        Me.cmdFechar.TabIndex = 38
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdEmitir
        '
        Me.cmdEmitir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEmitir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEmitir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEmitir.Location = New System.Drawing.Point(668, 264)
        Me.cmdEmitir.Name = "cmdEmitir"
        Me.cmdEmitir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEmitir.Size = New System.Drawing.Size(73, 58)
        Me.cmdEmitir.TabIndex = 37
        Me.cmdEmitir.Text = "&Emitir"
        Me.cmdEmitir.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(4, 305)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(615, 17)
        Me.ProgressBar.TabIndex = 35
        '
        'FrameTipo
        '
        Me.FrameTipo.BackColor = System.Drawing.SystemColors.Control
        Me.FrameTipo.Controls.Add(Me.opbAnalitico)
        Me.FrameTipo.Controls.Add(Me.opbSintetico)
        Me.FrameTipo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameTipo.Location = New System.Drawing.Point(4, 69)
        Me.FrameTipo.Name = "FrameTipo"
        Me.FrameTipo.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameTipo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameTipo.Size = New System.Drawing.Size(82, 49)
        Me.FrameTipo.TabIndex = 4
        Me.FrameTipo.TabStop = False
        Me.FrameTipo.Text = "Tipo"
        '
        'opbAnalitico
        '
        Me.opbAnalitico.BackColor = System.Drawing.SystemColors.Control
        Me.opbAnalitico.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbAnalitico.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbAnalitico.Location = New System.Drawing.Point(8, 31)
        Me.opbAnalitico.Name = "opbAnalitico"
        Me.opbAnalitico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbAnalitico.Size = New System.Drawing.Size(63, 16)
        Me.opbAnalitico.TabIndex = 6
        Me.opbAnalitico.TabStop = True
        Me.opbAnalitico.Text = "Análitco"
        Me.opbAnalitico.UseVisualStyleBackColor = False
        '
        'opbSintetico
        '
        Me.opbSintetico.BackColor = System.Drawing.SystemColors.Control
        Me.opbSintetico.Checked = True
        Me.opbSintetico.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbSintetico.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbSintetico.Location = New System.Drawing.Point(8, 17)
        Me.opbSintetico.Name = "opbSintetico"
        Me.opbSintetico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbSintetico.Size = New System.Drawing.Size(68, 15)
        Me.opbSintetico.TabIndex = 5
        Me.opbSintetico.TabStop = True
        Me.opbSintetico.Text = "Sintético"
        Me.opbSintetico.UseVisualStyleBackColor = False
        '
        'FrameConsumo
        '
        Me.FrameConsumo.BackColor = System.Drawing.SystemColors.Control
        Me.FrameConsumo.Controls.Add(Me.opbFaturado)
        Me.FrameConsumo.Controls.Add(Me.opbConsumo)
        Me.FrameConsumo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameConsumo.Location = New System.Drawing.Point(4, 117)
        Me.FrameConsumo.Name = "FrameConsumo"
        Me.FrameConsumo.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameConsumo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameConsumo.Size = New System.Drawing.Size(81, 55)
        Me.FrameConsumo.TabIndex = 7
        Me.FrameConsumo.TabStop = False
        Me.FrameConsumo.Text = "Consumo"
        '
        'opbFaturado
        '
        Me.opbFaturado.BackColor = System.Drawing.SystemColors.Control
        Me.opbFaturado.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbFaturado.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbFaturado.Location = New System.Drawing.Point(8, 31)
        Me.opbFaturado.Name = "opbFaturado"
        Me.opbFaturado.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbFaturado.Size = New System.Drawing.Size(70, 15)
        Me.opbFaturado.TabIndex = 9
        Me.opbFaturado.TabStop = True
        Me.opbFaturado.Text = "Faturado"
        Me.opbFaturado.UseVisualStyleBackColor = False
        '
        'opbConsumo
        '
        Me.opbConsumo.BackColor = System.Drawing.SystemColors.Control
        Me.opbConsumo.Checked = True
        Me.opbConsumo.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbConsumo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbConsumo.Location = New System.Drawing.Point(8, 17)
        Me.opbConsumo.Name = "opbConsumo"
        Me.opbConsumo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbConsumo.Size = New System.Drawing.Size(67, 15)
        Me.opbConsumo.TabIndex = 8
        Me.opbConsumo.TabStop = True
        Me.opbConsumo.Text = "Lido"
        Me.opbConsumo.UseVisualStyleBackColor = False
        '
        'FrameSelecao
        '
        Me.FrameSelecao.BackColor = System.Drawing.SystemColors.Control
        Me.FrameSelecao.Controls.Add(Me.opbMesAno)
        Me.FrameSelecao.Controls.Add(Me.opbPeriodo)
        Me.FrameSelecao.Controls.Add(Me.DTPInicial)
        Me.FrameSelecao.Controls.Add(Me.DTPMesAno)
        Me.FrameSelecao.Controls.Add(Me.DTPFinal)
        Me.FrameSelecao.Controls.Add(Me._Label1_0)
        Me.FrameSelecao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameSelecao.Location = New System.Drawing.Point(90, 3)
        Me.FrameSelecao.Name = "FrameSelecao"
        Me.FrameSelecao.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameSelecao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameSelecao.Size = New System.Drawing.Size(176, 89)
        Me.FrameSelecao.TabIndex = 14
        Me.FrameSelecao.TabStop = False
        Me.FrameSelecao.Text = "Seleção"
        '
        'opbMesAno
        '
        Me.opbMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.opbMesAno.Checked = True
        Me.opbMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbMesAno.Location = New System.Drawing.Point(11, 17)
        Me.opbMesAno.Name = "opbMesAno"
        Me.opbMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbMesAno.Size = New System.Drawing.Size(67, 16)
        Me.opbMesAno.TabIndex = 15
        Me.opbMesAno.TabStop = True
        Me.opbMesAno.Text = "Mês/Ano"
        Me.opbMesAno.UseVisualStyleBackColor = False
        '
        'opbPeriodo
        '
        Me.opbPeriodo.BackColor = System.Drawing.SystemColors.Control
        Me.opbPeriodo.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbPeriodo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbPeriodo.Location = New System.Drawing.Point(11, 42)
        Me.opbPeriodo.Name = "opbPeriodo"
        Me.opbPeriodo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbPeriodo.Size = New System.Drawing.Size(64, 17)
        Me.opbPeriodo.TabIndex = 17
        Me.opbPeriodo.TabStop = True
        Me.opbPeriodo.Text = "Período"
        Me.opbPeriodo.UseVisualStyleBackColor = False
        '
        'DTPInicial
        '
        Me.DTPInicial.Location = New System.Drawing.Point(84, 39)
        Me.DTPInicial.Name = "DTPInicial"
        Me.DTPInicial.Size = New System.Drawing.Size(73, 21)
        Me.DTPInicial.TabIndex = 18
        '
        'DTPMesAno
        '
        Me.DTPMesAno.Location = New System.Drawing.Point(84, 14)
        Me.DTPMesAno.Name = "DTPMesAno"
        Me.DTPMesAno.Size = New System.Drawing.Size(72, 21)
        Me.DTPMesAno.TabIndex = 16
        '
        'DTPFinal
        '
        Me.DTPFinal.Location = New System.Drawing.Point(84, 62)
        Me.DTPFinal.Name = "DTPFinal"
        Me.DTPFinal.Size = New System.Drawing.Size(74, 21)
        Me.DTPFinal.TabIndex = 20
        '
        'Label1_0
        '
        Me._Label1_0.BackColor = System.Drawing.Color.Transparent
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.Enabled = False
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
        Me._Label1_0.Location = New System.Drawing.Point(45, 66)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(30, 13)
        Me._Label1_0.TabIndex = 19
        Me._Label1_0.Text = "Até"
        '
        'FrameValor
        '
        Me.FrameValor.BackColor = System.Drawing.SystemColors.Control
        Me.FrameValor.Controls.Add(Me.chkKvarh)
        Me.FrameValor.Controls.Add(Me.chkKw)
        Me.FrameValor.Controls.Add(Me.chkKwh)
        Me.FrameValor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameValor.Location = New System.Drawing.Point(5, 170)
        Me.FrameValor.Name = "FrameValor"
        Me.FrameValor.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameValor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameValor.Size = New System.Drawing.Size(81, 76)
        Me.FrameValor.TabIndex = 10
        Me.FrameValor.TabStop = False
        Me.FrameValor.Text = "Valor"
        '
        'chkKvarh
        '
        Me.chkKvarh.BackColor = System.Drawing.SystemColors.Control
        Me.chkKvarh.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKvarh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKvarh.Location = New System.Drawing.Point(15, 43)
        Me.chkKvarh.Name = "chkKvarh"
        Me.chkKvarh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKvarh.Size = New System.Drawing.Size(57, 16)
        Me.chkKvarh.TabIndex = 13
        Me.chkKvarh.Text = "Kvarh"
        Me.chkKvarh.UseVisualStyleBackColor = False
        '
        'chkKw
        '
        Me.chkKw.BackColor = System.Drawing.SystemColors.Control
        Me.chkKw.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKw.Location = New System.Drawing.Point(15, 29)
        Me.chkKw.Name = "chkKw"
        Me.chkKw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKw.Size = New System.Drawing.Size(63, 17)
        Me.chkKw.TabIndex = 12
        Me.chkKw.Text = "Kw"
        Me.chkKw.UseVisualStyleBackColor = False
        '
        'chkKwh
        '
        Me.chkKwh.BackColor = System.Drawing.SystemColors.Control
        Me.chkKwh.Checked = True
        Me.chkKwh.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKwh.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKwh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKwh.Location = New System.Drawing.Point(15, 15)
        Me.chkKwh.Name = "chkKwh"
        Me.chkKwh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKwh.Size = New System.Drawing.Size(50, 14)
        Me.chkKwh.TabIndex = 11
        Me.chkKwh.Text = "Kwh"
        Me.chkKwh.UseVisualStyleBackColor = False
        '
        'lblStatus1
        '
        Me.lblStatus1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatus1.Location = New System.Drawing.Point(4, 265)
        Me.lblStatus1.Name = "lblStatus1"
        Me.lblStatus1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus1.Size = New System.Drawing.Size(657, 17)
        Me.lblStatus1.TabIndex = 33
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(4, 285)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(657, 17)
        Me.lblInfo.TabIndex = 34
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(618, 305)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 36
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmRelEstOperacao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdFechar
        Me.ClientSize = New System.Drawing.Size(828, 330)
        Me.ControlBox = False
        Me.Controls.Add(Me.FrameCidades)
        Me.Controls.Add(Me.FrameDatas)
        Me.Controls.Add(Me.FrameGrupo)
        Me.Controls.Add(Me.FrameClasses)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdEmitir)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.FrameTipo)
        Me.Controls.Add(Me.FrameConsumo)
        Me.Controls.Add(Me.FrameSelecao)
        Me.Controls.Add(Me.FrameValor)
        Me.Controls.Add(Me.lblStatus1)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRelEstOperacao"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório de Estatística de Operação"
        Me.FrameCidades.ResumeLayout(False)
        Me.FrameCidades.PerformLayout()
        Me.FrameDatas.ResumeLayout(False)
        Me.FrameGrupo.ResumeLayout(False)
        Me.FrameClasses.ResumeLayout(False)
        Me.FrameClasses.PerformLayout()
        Me.FrameTipo.ResumeLayout(False)
        Me.FrameConsumo.ResumeLayout(False)
        Me.FrameSelecao.ResumeLayout(False)
        Me.FrameValor.ResumeLayout(False)
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkTodasCidades As System.Windows.Forms.CheckBox
    Friend WithEvents chkTodasClasses As System.Windows.Forms.CheckBox
#End Region
End Class
