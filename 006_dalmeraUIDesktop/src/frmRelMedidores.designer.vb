<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRelMedidores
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
	Public WithEvents cmdExporta As System.Windows.Forms.Button
	Public WithEvents txtArquivo As System.Windows.Forms.TextBox
	Public WithEvents cmdArquivo As System.Windows.Forms.Button
  Public WithEvents cmdEmitir As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents dtpBase As System.Windows.Forms.DateTimePicker
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents chkGrupoA As System.Windows.Forms.CheckBox
	Public WithEvents chkGrupoB As System.Windows.Forms.CheckBox
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents cmbRotaIni As System.Windows.Forms.ComboBox
	Public WithEvents cmbRotaFim As System.Windows.Forms.ComboBox
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents chkLigados As System.Windows.Forms.CheckBox
	Public WithEvents chkDesligados As System.Windows.Forms.CheckBox
	Public WithEvents chkCortados As System.Windows.Forms.CheckBox
	Public WithEvents chkDesativados As System.Windows.Forms.CheckBox
	Public WithEvents _fmeAux_4 As System.Windows.Forms.GroupBox
	Public WithEvents opbSintetico As System.Windows.Forms.RadioButton
	Public WithEvents opbAnalitico As System.Windows.Forms.RadioButton
	Public WithEvents _fmeAux_6 As System.Windows.Forms.GroupBox
	Public WithEvents mfgTotais As AxMSFlexGridLib.AxMSFlexGrid
  Public dialArqOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
  Public WithEvents lblInfo As System.Windows.Forms.Label
  Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelMedidores))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.cmdExporta = New System.Windows.Forms.Button()
    Me.txtArquivo = New System.Windows.Forms.TextBox()
    Me.cmdArquivo = New System.Windows.Forms.Button()
    Me.cmdEmitir = New System.Windows.Forms.Button()
    Me.cmdFechar = New System.Windows.Forms.Button()
    Me.dtpBase = New System.Windows.Forms.DateTimePicker()
    Me.ProgressBar = New System.Windows.Forms.ProgressBar()
    Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
    Me.chkGrupoA = New System.Windows.Forms.CheckBox()
    Me.chkGrupoB = New System.Windows.Forms.CheckBox()
    Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
    Me.cmbRotaIni = New System.Windows.Forms.ComboBox()
    Me.cmbRotaFim = New System.Windows.Forms.ComboBox()
    Me._lblAux_1 = New System.Windows.Forms.Label()
    Me._lblAux_2 = New System.Windows.Forms.Label()
    Me._fmeAux_4 = New System.Windows.Forms.GroupBox()
    Me.chkLigados = New System.Windows.Forms.CheckBox()
    Me.chkDesligados = New System.Windows.Forms.CheckBox()
    Me.chkCortados = New System.Windows.Forms.CheckBox()
    Me.chkDesativados = New System.Windows.Forms.CheckBox()
    Me._fmeAux_6 = New System.Windows.Forms.GroupBox()
    Me.opbSintetico = New System.Windows.Forms.RadioButton()
    Me.opbAnalitico = New System.Windows.Forms.RadioButton()
    Me.mfgTotais = New AxMSFlexGridLib.AxMSFlexGrid()
    Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog()
    Me._lblAux_0 = New System.Windows.Forms.Label()
    Me.lblInfo = New System.Windows.Forms.Label()
    Me.lblPerc = New System.Windows.Forms.Label()
    Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
    Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
    Me._fmeAux_0.SuspendLayout()
    Me._fmeAux_1.SuspendLayout()
    Me._fmeAux_4.SuspendLayout()
    Me._fmeAux_6.SuspendLayout()
    CType(Me.mfgTotais, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'cmdExporta
    '
    Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
    Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdExporta.Location = New System.Drawing.Point(335, 132)
    Me.cmdExporta.Name = "cmdExporta"
    Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdExporta.Size = New System.Drawing.Size(73, 25)
    Me.cmdExporta.TabIndex = 26
    Me.cmdExporta.Text = "&Exporta CSV"
    Me.cmdExporta.UseVisualStyleBackColor = False
    '
    'txtArquivo
    '
    Me.txtArquivo.AcceptsReturn = True
    Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
    Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtArquivo.Location = New System.Drawing.Point(3, 134)
    Me.txtArquivo.MaxLength = 0
    Me.txtArquivo.Name = "txtArquivo"
    Me.txtArquivo.ReadOnly = True
    Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtArquivo.Size = New System.Drawing.Size(302, 21)
    Me.txtArquivo.TabIndex = 25
    Me.txtArquivo.TabStop = False
    '
    'cmdArquivo
    '
    Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
    Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdArquivo.Location = New System.Drawing.Point(307, 132)
    Me.cmdArquivo.Name = "cmdArquivo"
    Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdArquivo.Size = New System.Drawing.Size(25, 25)
    Me.cmdArquivo.TabIndex = 24
    Me.cmdArquivo.Text = "..."
    Me.cmdArquivo.UseVisualStyleBackColor = False
    '
    'cmdEmitir
    '
    Me.cmdEmitir.BackColor = System.Drawing.SystemColors.Control
    Me.cmdEmitir.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdEmitir.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdEmitir.Location = New System.Drawing.Point(262, 199)
    Me.cmdEmitir.Name = "cmdEmitir"
    Me.cmdEmitir.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdEmitir.Size = New System.Drawing.Size(73, 25)
    Me.cmdEmitir.TabIndex = 5
    Me.cmdEmitir.Text = "&Emitir"
    Me.cmdEmitir.UseVisualStyleBackColor = False
    '
    'cmdFechar
    '
    Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
    Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdFechar.Location = New System.Drawing.Point(332, 199)
    Me.cmdFechar.Name = "cmdFechar"
    Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
    Me.cmdFechar.TabIndex = 4
    Me.cmdFechar.Text = "&Fechar"
    Me.cmdFechar.UseVisualStyleBackColor = False
    '
    'dtpBase
    '
    Me.dtpBase.Location = New System.Drawing.Point(88, 47)
    Me.dtpBase.Name = "dtpBase"
    Me.dtpBase.Size = New System.Drawing.Size(82, 21)
    Me.dtpBase.TabIndex = 0
    '
    'ProgressBar
    '
    Me.ProgressBar.Location = New System.Drawing.Point(3, 176)
    Me.ProgressBar.Name = "ProgressBar"
    Me.ProgressBar.Size = New System.Drawing.Size(362, 17)
    Me.ProgressBar.TabIndex = 1
    '
    '_fmeAux_0
    '
    Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
    Me._fmeAux_0.Controls.Add(Me.chkGrupoA)
    Me._fmeAux_0.Controls.Add(Me.chkGrupoB)
    Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
    Me._fmeAux_0.Location = New System.Drawing.Point(205, 13)
    Me._fmeAux_0.Name = "_fmeAux_0"
    Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
    Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._fmeAux_0.Size = New System.Drawing.Size(200, 12)
    Me._fmeAux_0.TabIndex = 15
    Me._fmeAux_0.TabStop = False
    Me._fmeAux_0.Text = "Grupos"
    Me._fmeAux_0.Visible = False
    '
    'chkGrupoA
    '
    Me.chkGrupoA.BackColor = System.Drawing.SystemColors.Control
    Me.chkGrupoA.Checked = True
    Me.chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkGrupoA.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkGrupoA.Location = New System.Drawing.Point(17, 22)
    Me.chkGrupoA.Name = "chkGrupoA"
    Me.chkGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkGrupoA.Size = New System.Drawing.Size(67, 17)
    Me.chkGrupoA.TabIndex = 17
    Me.chkGrupoA.Text = "Grupo A"
    Me.chkGrupoA.UseVisualStyleBackColor = False
    '
    'chkGrupoB
    '
    Me.chkGrupoB.BackColor = System.Drawing.SystemColors.Control
    Me.chkGrupoB.Checked = True
    Me.chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkGrupoB.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkGrupoB.Location = New System.Drawing.Point(103, 22)
    Me.chkGrupoB.Name = "chkGrupoB"
    Me.chkGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkGrupoB.Size = New System.Drawing.Size(68, 16)
    Me.chkGrupoB.TabIndex = 16
    Me.chkGrupoB.Text = "Grupo B"
    Me.chkGrupoB.UseVisualStyleBackColor = False
    '
    '_fmeAux_1
    '
    Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
    Me._fmeAux_1.Controls.Add(Me.cmbRotaIni)
    Me._fmeAux_1.Controls.Add(Me.cmbRotaFim)
    Me._fmeAux_1.Controls.Add(Me._lblAux_1)
    Me._fmeAux_1.Controls.Add(Me._lblAux_2)
    Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
    Me._fmeAux_1.Location = New System.Drawing.Point(208, 31)
    Me._fmeAux_1.Name = "_fmeAux_1"
    Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
    Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._fmeAux_1.Size = New System.Drawing.Size(200, 47)
    Me._fmeAux_1.TabIndex = 18
    Me._fmeAux_1.TabStop = False
    Me._fmeAux_1.Text = "Faixa da rota"
    '
    'cmbRotaIni
    '
    Me.cmbRotaIni.BackColor = System.Drawing.SystemColors.Window
    Me.cmbRotaIni.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmbRotaIni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbRotaIni.ForeColor = System.Drawing.SystemColors.WindowText
    Me.cmbRotaIni.Location = New System.Drawing.Point(37, 18)
    Me.cmbRotaIni.Name = "cmbRotaIni"
    Me.cmbRotaIni.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmbRotaIni.Size = New System.Drawing.Size(65, 21)
    Me.cmbRotaIni.TabIndex = 20
    '
    'cmbRotaFim
    '
    Me.cmbRotaFim.BackColor = System.Drawing.SystemColors.Window
    Me.cmbRotaFim.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmbRotaFim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbRotaFim.ForeColor = System.Drawing.SystemColors.WindowText
    Me.cmbRotaFim.Location = New System.Drawing.Point(130, 18)
    Me.cmbRotaFim.Name = "cmbRotaFim"
    Me.cmbRotaFim.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmbRotaFim.Size = New System.Drawing.Size(65, 21)
    Me.cmbRotaFim.TabIndex = 19
    '
    '_lblAux_1
    '
    Me._lblAux_1.AutoSize = True
    Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
    Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
    Me._lblAux_1.Location = New System.Drawing.Point(5, 22)
    Me._lblAux_1.Name = "_lblAux_1"
    Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblAux_1.Size = New System.Drawing.Size(36, 13)
    Me._lblAux_1.TabIndex = 22
    Me._lblAux_1.Text = "Inicio:"
    '
    '_lblAux_2
    '
    Me._lblAux_2.AutoSize = True
    Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
    Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
    Me._lblAux_2.Location = New System.Drawing.Point(107, 22)
    Me._lblAux_2.Name = "_lblAux_2"
    Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblAux_2.Size = New System.Drawing.Size(27, 13)
    Me._lblAux_2.TabIndex = 21
    Me._lblAux_2.Text = "Fim:"
    '
    '_fmeAux_4
    '
    Me._fmeAux_4.BackColor = System.Drawing.SystemColors.Control
    Me._fmeAux_4.Controls.Add(Me.chkLigados)
    Me._fmeAux_4.Controls.Add(Me.chkDesligados)
    Me._fmeAux_4.Controls.Add(Me.chkCortados)
    Me._fmeAux_4.Controls.Add(Me.chkDesativados)
    Me._fmeAux_4.ForeColor = System.Drawing.SystemColors.ControlText
    Me.fmeAux.SetIndex(Me._fmeAux_4, CType(4, Short))
    Me._fmeAux_4.Location = New System.Drawing.Point(3, 80)
    Me._fmeAux_4.Name = "_fmeAux_4"
    Me._fmeAux_4.Padding = New System.Windows.Forms.Padding(0)
    Me._fmeAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._fmeAux_4.Size = New System.Drawing.Size(200, 47)
    Me._fmeAux_4.TabIndex = 7
    Me._fmeAux_4.TabStop = False
    Me._fmeAux_4.Text = "Situação"
    '
    'chkLigados
    '
    Me.chkLigados.BackColor = System.Drawing.SystemColors.Control
    Me.chkLigados.Checked = True
    Me.chkLigados.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkLigados.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkLigados.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkLigados.Location = New System.Drawing.Point(17, 13)
    Me.chkLigados.Name = "chkLigados"
    Me.chkLigados.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkLigados.Size = New System.Drawing.Size(80, 16)
    Me.chkLigados.TabIndex = 11
    Me.chkLigados.Text = "Ligados"
    Me.chkLigados.UseVisualStyleBackColor = False
    '
    'chkDesligados
    '
    Me.chkDesligados.BackColor = System.Drawing.SystemColors.Control
    Me.chkDesligados.Checked = True
    Me.chkDesligados.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkDesligados.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkDesligados.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkDesligados.Location = New System.Drawing.Point(104, 13)
    Me.chkDesligados.Name = "chkDesligados"
    Me.chkDesligados.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkDesligados.Size = New System.Drawing.Size(80, 16)
    Me.chkDesligados.TabIndex = 10
    Me.chkDesligados.Text = "Desligados"
    Me.chkDesligados.UseVisualStyleBackColor = False
    '
    'chkCortados
    '
    Me.chkCortados.BackColor = System.Drawing.SystemColors.Control
    Me.chkCortados.Checked = True
    Me.chkCortados.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkCortados.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkCortados.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkCortados.Location = New System.Drawing.Point(17, 29)
    Me.chkCortados.Name = "chkCortados"
    Me.chkCortados.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkCortados.Size = New System.Drawing.Size(80, 16)
    Me.chkCortados.TabIndex = 9
    Me.chkCortados.Text = "Cortados"
    Me.chkCortados.UseVisualStyleBackColor = False
    '
    'chkDesativados
    '
    Me.chkDesativados.BackColor = System.Drawing.SystemColors.Control
    Me.chkDesativados.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkDesativados.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkDesativados.Location = New System.Drawing.Point(104, 29)
    Me.chkDesativados.Name = "chkDesativados"
    Me.chkDesativados.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkDesativados.Size = New System.Drawing.Size(81, 16)
    Me.chkDesativados.TabIndex = 8
    Me.chkDesativados.Text = "Desativados"
    Me.chkDesativados.UseVisualStyleBackColor = False
    '
    '_fmeAux_6
    '
    Me._fmeAux_6.BackColor = System.Drawing.SystemColors.Control
    Me._fmeAux_6.Controls.Add(Me.opbSintetico)
    Me._fmeAux_6.Controls.Add(Me.opbAnalitico)
    Me._fmeAux_6.ForeColor = System.Drawing.SystemColors.ControlText
    Me.fmeAux.SetIndex(Me._fmeAux_6, CType(6, Short))
    Me._fmeAux_6.Location = New System.Drawing.Point(208, 80)
    Me._fmeAux_6.Name = "_fmeAux_6"
    Me._fmeAux_6.Padding = New System.Windows.Forms.Padding(0)
    Me._fmeAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._fmeAux_6.Size = New System.Drawing.Size(200, 47)
    Me._fmeAux_6.TabIndex = 12
    Me._fmeAux_6.TabStop = False
    Me._fmeAux_6.Text = "Tipo"
    '
    'opbSintetico
    '
    Me.opbSintetico.BackColor = System.Drawing.SystemColors.Control
    Me.opbSintetico.Checked = True
    Me.opbSintetico.Cursor = System.Windows.Forms.Cursors.Default
    Me.opbSintetico.ForeColor = System.Drawing.SystemColors.ControlText
    Me.opbSintetico.Location = New System.Drawing.Point(26, 20)
    Me.opbSintetico.Name = "opbSintetico"
    Me.opbSintetico.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.opbSintetico.Size = New System.Drawing.Size(76, 16)
    Me.opbSintetico.TabIndex = 14
    Me.opbSintetico.TabStop = True
    Me.opbSintetico.Text = "Sintético"
    Me.opbSintetico.UseVisualStyleBackColor = False
    '
    'opbAnalitico
    '
    Me.opbAnalitico.BackColor = System.Drawing.SystemColors.Control
    Me.opbAnalitico.Cursor = System.Windows.Forms.Cursors.Default
    Me.opbAnalitico.ForeColor = System.Drawing.SystemColors.ControlText
    Me.opbAnalitico.Location = New System.Drawing.Point(103, 20)
    Me.opbAnalitico.Name = "opbAnalitico"
    Me.opbAnalitico.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.opbAnalitico.Size = New System.Drawing.Size(76, 19)
    Me.opbAnalitico.TabIndex = 13
    Me.opbAnalitico.TabStop = True
    Me.opbAnalitico.Text = "Analítico"
    Me.opbAnalitico.UseVisualStyleBackColor = False
    '
    'mfgTotais
    '
    Me.mfgTotais.Location = New System.Drawing.Point(11, 203)
    Me.mfgTotais.Name = "mfgTotais"
    Me.mfgTotais.OcxState = CType(resources.GetObject("mfgTotais.OcxState"), System.Windows.Forms.AxHost.State)
    Me.mfgTotais.Size = New System.Drawing.Size(50, 21)
    Me.mfgTotais.TabIndex = 23
    Me.mfgTotais.Visible = False
    '
    '_lblAux_0
    '
    Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
    Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
    Me._lblAux_0.Location = New System.Drawing.Point(8, 53)
    Me._lblAux_0.Name = "_lblAux_0"
    Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblAux_0.Size = New System.Drawing.Size(58, 11)
    Me._lblAux_0.TabIndex = 6
    Me._lblAux_0.Text = "Data Base:"
    '
    'lblInfo
    '
    Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
    Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblInfo.Location = New System.Drawing.Point(3, 160)
    Me.lblInfo.Name = "lblInfo"
    Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblInfo.Size = New System.Drawing.Size(404, 17)
    Me.lblInfo.TabIndex = 3
    '
    'lblPerc
    '
    Me.lblPerc.BackColor = System.Drawing.Color.Transparent
    Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblPerc.Location = New System.Drawing.Point(364, 176)
    Me.lblPerc.Name = "lblPerc"
    Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblPerc.Size = New System.Drawing.Size(43, 17)
    Me.lblPerc.TabIndex = 2
    Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'frmRelMedidores
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(414, 232)
    Me.ControlBox = False
    Me.Controls.Add(Me.cmdExporta)
    Me.Controls.Add(Me.txtArquivo)
    Me.Controls.Add(Me.cmdArquivo)
    Me.Controls.Add(Me.cmdEmitir)
    Me.Controls.Add(Me.cmdFechar)
    Me.Controls.Add(Me.dtpBase)
    Me.Controls.Add(Me.ProgressBar)
    Me.Controls.Add(Me._fmeAux_0)
    Me.Controls.Add(Me._fmeAux_1)
    Me.Controls.Add(Me._fmeAux_4)
    Me.Controls.Add(Me._fmeAux_6)
    Me.Controls.Add(Me.mfgTotais)
    Me.Controls.Add(Me._lblAux_0)
    Me.Controls.Add(Me.lblInfo)
    Me.Controls.Add(Me.lblPerc)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.KeyPreview = True
    Me.Location = New System.Drawing.Point(3, 22)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmRelMedidores"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Relatório de Medidores"
    Me._fmeAux_0.ResumeLayout(False)
    Me._fmeAux_1.ResumeLayout(False)
    Me._fmeAux_1.PerformLayout()
    Me._fmeAux_4.ResumeLayout(False)
    Me._fmeAux_6.ResumeLayout(False)
    CType(Me.mfgTotais, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
#End Region
End Class
