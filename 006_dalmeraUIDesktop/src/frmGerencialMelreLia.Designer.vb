<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmGerencialMelreLia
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
	Public WithEvents chkAutoRefresh As System.Windows.Forms.CheckBox
	Public WithEvents mfgMapa As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents tmrDecorrido As System.Windows.Forms.Timer
	Public WithEvents tmrTempo As System.Windows.Forms.Timer
	Public WithEvents cmdCarrega As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents lsvFiltros As System.Windows.Forms.ListView
	Public WithEvents opbSelecOs As System.Windows.Forms.RadioButton
	Public WithEvents opbTodasOS As System.Windows.Forms.RadioButton
	Public WithEvents dtpIni As System.Windows.Forms.DateTimePicker
	Public WithEvents opbSolicitacao As System.Windows.Forms.RadioButton
	Public WithEvents opbConclusao As System.Windows.Forms.RadioButton
	Public WithEvents dtpFim As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents opbGrB As System.Windows.Forms.RadioButton
	Public WithEvents opbGrA As System.Windows.Forms.RadioButton
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents lblLogOs As System.Windows.Forms.Label
	Public WithEvents lblLog As System.Windows.Forms.Label
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGerencialMelreLia))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkAutoRefresh = New System.Windows.Forms.CheckBox()
		Me.mfgMapa = New AxMSFlexGridLib.AxMSFlexGrid()
		Me.tmrDecorrido = New System.Windows.Forms.Timer(components)
		Me.tmrTempo = New System.Windows.Forms.Timer(components)
		Me.cmdCarrega = New System.Windows.Forms.Button()
		Me.cmdFechar = New System.Windows.Forms.Button()
		Me.lsvFiltros = New System.Windows.Forms.ListView()
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
		Me.opbSelecOs = New System.Windows.Forms.RadioButton()
		Me.opbTodasOS = New System.Windows.Forms.RadioButton()
		Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
		Me.dtpIni = New System.Windows.Forms.DateTimePicker()
		Me.opbSolicitacao = New System.Windows.Forms.RadioButton()
		Me.opbConclusao = New System.Windows.Forms.RadioButton()
		Me.dtpFim = New System.Windows.Forms.DateTimePicker()
		Me._lblAux_1 = New System.Windows.Forms.Label()
		Me._lblAux_0 = New System.Windows.Forms.Label()
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
		Me.opbGrB = New System.Windows.Forms.RadioButton()
		Me.opbGrA = New System.Windows.Forms.RadioButton()
		Me.lblLogOs = New System.Windows.Forms.Label()
		Me.lblLog = New System.Windows.Forms.Label()
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.mshDados = New AxMSFlexGridLib.AxMSFlexGrid()
		Me.mshOs = New AxMSFlexGridLib.AxMSFlexGrid()
		Me.ProgressBar = New System.Windows.Forms.ProgressBar()
		Me.lblPerc = New System.Windows.Forms.Label()
		Me.lblInfo = New System.Windows.Forms.Label()
		CType(Me.mfgMapa, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fmeAux_1.SuspendLayout()
		Me._fmeAux_2.SuspendLayout()
		Me._fmeAux_0.SuspendLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mshDados, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mshOs, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'chkAutoRefresh
		'
		Me.chkAutoRefresh.BackColor = System.Drawing.SystemColors.Control
		Me.chkAutoRefresh.Checked = True
		Me.chkAutoRefresh.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkAutoRefresh.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAutoRefresh.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAutoRefresh.Location = New System.Drawing.Point(14, 514)
		Me.chkAutoRefresh.Name = "chkAutoRefresh"
		Me.chkAutoRefresh.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAutoRefresh.Size = New System.Drawing.Size(139, 15)
		Me.chkAutoRefresh.TabIndex = 21
		Me.chkAutoRefresh.Text = "Atualização automática"
		Me.chkAutoRefresh.UseVisualStyleBackColor = False
		Me.chkAutoRefresh.Visible = False
		'
		'mfgMapa
		'
		Me.mfgMapa.Location = New System.Drawing.Point(328, 132)
		Me.mfgMapa.Name = "mfgMapa"
		Me.mfgMapa.OcxState = CType(resources.GetObject("mfgMapa.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgMapa.Size = New System.Drawing.Size(441, 493)
		Me.mfgMapa.TabIndex = 4
		Me.mfgMapa.Visible = False
		'
		'tmrDecorrido
		'
		Me.tmrDecorrido.Enabled = True
		Me.tmrDecorrido.Interval = 60000
		'
		'tmrTempo
		'
		Me.tmrTempo.Enabled = True
		Me.tmrTempo.Interval = 1000
		'
		'cmdCarrega
		'
		Me.cmdCarrega.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCarrega.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCarrega.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCarrega.Image = CType(resources.GetObject("cmdCarrega.Image"), System.Drawing.Image)
		Me.cmdCarrega.Location = New System.Drawing.Point(11, 233)
		Me.cmdCarrega.Name = "cmdCarrega"
		Me.cmdCarrega.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCarrega.Size = New System.Drawing.Size(73, 57)
		Me.cmdCarrega.TabIndex = 1
		Me.cmdCarrega.Text = "Carregar"
		Me.cmdCarrega.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdCarrega.UseVisualStyleBackColor = False
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
		Me.cmdFechar.Location = New System.Drawing.Point(85, 233)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
		Me.cmdFechar.TabIndex = 0
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'lsvFiltros
		'
		Me.lsvFiltros.BackColor = System.Drawing.SystemColors.Window
		Me.lsvFiltros.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lsvFiltros.CheckBoxes = True
		Me.lsvFiltros.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lsvFiltros.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lsvFiltros.FullRowSelect = True
		Me.lsvFiltros.GridLines = True
		Me.lsvFiltros.HideSelection = False
		Me.lsvFiltros.LabelWrap = False
		Me.lsvFiltros.Location = New System.Drawing.Point(4, 334)
		Me.lsvFiltros.Name = "lsvFiltros"
		Me.lsvFiltros.Size = New System.Drawing.Size(163, 176)
		Me.lsvFiltros.TabIndex = 5
		Me.lsvFiltros.TabStop = False
		Me.lsvFiltros.UseCompatibleStateImageBehavior = False
		Me.lsvFiltros.View = System.Windows.Forms.View.Details
		'
		'_fmeAux_1
		'
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.opbSelecOs)
		Me._fmeAux_1.Controls.Add(Me.opbTodasOS)
		Me._fmeAux_1.Controls.Add(Me._fmeAux_2)
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(171, 256)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(800, 36)
		Me._fmeAux_1.TabIndex = 11
		Me._fmeAux_1.TabStop = False
		'
		'opbSelecOs
		'
		Me.opbSelecOs.BackColor = System.Drawing.SystemColors.Control
		Me.opbSelecOs.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbSelecOs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbSelecOs.Location = New System.Drawing.Point(172, 13)
		Me.opbSelecOs.Name = "opbSelecOs"
		Me.opbSelecOs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbSelecOs.Size = New System.Drawing.Size(178, 18)
		Me.opbSelecOs.TabIndex = 20
		Me.opbSelecOs.TabStop = True
		Me.opbSelecOs.Text = "Ordens de serviços no período de"
		Me.opbSelecOs.UseVisualStyleBackColor = False
		'
		'opbTodasOS
		'
		Me.opbTodasOS.BackColor = System.Drawing.SystemColors.Control
		Me.opbTodasOS.Checked = True
		Me.opbTodasOS.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbTodasOS.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbTodasOS.Location = New System.Drawing.Point(3, 14)
		Me.opbTodasOS.Name = "opbTodasOS"
		Me.opbTodasOS.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbTodasOS.Size = New System.Drawing.Size(174, 16)
		Me.opbTodasOS.TabIndex = 19
		Me.opbTodasOS.TabStop = True
		Me.opbTodasOS.Text = "Todas as ordens de serviços"
		Me.opbTodasOS.UseVisualStyleBackColor = False
		'
		'_fmeAux_2
		'
		Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_2.Controls.Add(Me.dtpIni)
		Me._fmeAux_2.Controls.Add(Me.opbSolicitacao)
		Me._fmeAux_2.Controls.Add(Me.opbConclusao)
		Me._fmeAux_2.Controls.Add(Me.dtpFim)
		Me._fmeAux_2.Controls.Add(Me._lblAux_1)
		Me._fmeAux_2.Controls.Add(Me._lblAux_0)
		Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
		Me._fmeAux_2.Location = New System.Drawing.Point(381, 8)
		Me._fmeAux_2.Name = "_fmeAux_2"
		Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_2.Size = New System.Drawing.Size(415, 24)
		Me._fmeAux_2.TabIndex = 12
		Me._fmeAux_2.TabStop = False
		'
		'dtpIni
		'
		Me.dtpIni.Location = New System.Drawing.Point(223, 2)
		Me.dtpIni.Name = "dtpIni"
		Me.dtpIni.Size = New System.Drawing.Size(81, 24)
		Me.dtpIni.TabIndex = 15
		'
		'opbSolicitacao
		'
		Me.opbSolicitacao.BackColor = System.Drawing.SystemColors.Control
		Me.opbSolicitacao.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbSolicitacao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbSolicitacao.Location = New System.Drawing.Point(85, 6)
		Me.opbSolicitacao.Name = "opbSolicitacao"
		Me.opbSolicitacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbSolicitacao.Size = New System.Drawing.Size(78, 16)
		Me.opbSolicitacao.TabIndex = 14
		Me.opbSolicitacao.TabStop = True
		Me.opbSolicitacao.Text = "Solicitação"
		Me.opbSolicitacao.UseVisualStyleBackColor = False
		'
		'opbConclusao
		'
		Me.opbConclusao.BackColor = System.Drawing.SystemColors.Control
		Me.opbConclusao.Checked = True
		Me.opbConclusao.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbConclusao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbConclusao.Location = New System.Drawing.Point(6, 6)
		Me.opbConclusao.Name = "opbConclusao"
		Me.opbConclusao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbConclusao.Size = New System.Drawing.Size(75, 15)
		Me.opbConclusao.TabIndex = 13
		Me.opbConclusao.TabStop = True
		Me.opbConclusao.Text = "Conclusão"
		Me.opbConclusao.UseVisualStyleBackColor = False
		'
		'dtpFim
		'
		Me.dtpFim.Location = New System.Drawing.Point(332, 2)
		Me.dtpFim.Name = "dtpFim"
		Me.dtpFim.Size = New System.Drawing.Size(81, 24)
		Me.dtpFim.TabIndex = 16
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(309, 6)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(32, 17)
		Me._lblAux_1.TabIndex = 18
		Me._lblAux_1.Text = "até:"
		'
		'_lblAux_0
		'
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(169, 6)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(78, 17)
		Me._lblAux_0.TabIndex = 17
		Me._lblAux_0.Text = "Período de:"
		'
		'_fmeAux_0
		'
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.opbGrB)
		Me._fmeAux_0.Controls.Add(Me.opbGrA)
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(4, 293)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(163, 39)
		Me._fmeAux_0.TabIndex = 6
		Me._fmeAux_0.TabStop = False
		Me._fmeAux_0.Text = "Grupo"
		'
		'opbGrB
		'
		Me.opbGrB.BackColor = System.Drawing.SystemColors.Control
		Me.opbGrB.Checked = True
		Me.opbGrB.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbGrB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbGrB.Location = New System.Drawing.Point(88, 16)
		Me.opbGrB.Name = "opbGrB"
		Me.opbGrB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbGrB.Size = New System.Drawing.Size(29, 15)
		Me.opbGrB.TabIndex = 8
		Me.opbGrB.TabStop = True
		Me.opbGrB.Text = "B"
		Me.opbGrB.UseVisualStyleBackColor = False
		'
		'opbGrA
		'
		Me.opbGrA.BackColor = System.Drawing.SystemColors.Control
		Me.opbGrA.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbGrA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbGrA.Location = New System.Drawing.Point(46, 16)
		Me.opbGrA.Name = "opbGrA"
		Me.opbGrA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbGrA.Size = New System.Drawing.Size(43, 16)
		Me.opbGrA.TabIndex = 7
		Me.opbGrA.TabStop = True
		Me.opbGrA.Text = "A"
		Me.opbGrA.UseVisualStyleBackColor = False
		'
		'lblLogOs
		'
		Me.lblLogOs.BackColor = System.Drawing.SystemColors.Control
		Me.lblLogOs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblLogOs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLogOs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLogOs.Location = New System.Drawing.Point(171, 509)
		Me.lblLogOs.Name = "lblLogOs"
		Me.lblLogOs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLogOs.Size = New System.Drawing.Size(800, 23)
		Me.lblLogOs.TabIndex = 10
		'
		'lblLog
		'
		Me.lblLog.BackColor = System.Drawing.SystemColors.Control
		Me.lblLog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblLog.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLog.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLog.Location = New System.Drawing.Point(171, 233)
		Me.lblLog.Name = "lblLog"
		Me.lblLog.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLog.Size = New System.Drawing.Size(800, 23)
		Me.lblLog.TabIndex = 3
		'
		'mshDados
		'
		Me.mshDados.Location = New System.Drawing.Point(11, 9)
		Me.mshDados.Name = "mshDados"
		Me.mshDados.OcxState = CType(resources.GetObject("mshDados.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mshDados.Size = New System.Drawing.Size(960, 230)
		Me.mshDados.TabIndex = 22
		'
		'mshOs
		'
		Me.mshOs.Location = New System.Drawing.Point(174, 298)
		Me.mshOs.Name = "mshOs"
		Me.mshOs.OcxState = CType(resources.GetObject("mshOs.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mshOs.Size = New System.Drawing.Size(996, 259)
		Me.mshOs.TabIndex = 23
		'
		'ProgressBar
		'
		Me.ProgressBar.Location = New System.Drawing.Point(15, 212)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(910, 17)
		Me.ProgressBar.TabIndex = 27
		'
		'lblPerc
		'
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(924, 212)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 28
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(15, 196)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(952, 17)
		Me.lblInfo.TabIndex = 26
		'
		'frmGerencialMelreLia
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(973, 533)
		Me.ControlBox = False
		Me.Controls.Add(Me.mshDados)
		Me.Controls.Add(Me.mfgMapa)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.lblPerc)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.mshOs)
		Me.Controls.Add(Me.chkAutoRefresh)
		Me.Controls.Add(Me.cmdCarrega)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.lsvFiltros)
		Me.Controls.Add(Me._fmeAux_1)
		Me.Controls.Add(Me._fmeAux_0)
		Me.Controls.Add(Me.lblLogOs)
		Me.Controls.Add(Me.lblLog)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmGerencialMelreLia"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Gerencial - Link Center"
		CType(Me.mfgMapa, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fmeAux_1.ResumeLayout(False)
		Me._fmeAux_2.ResumeLayout(False)
		Me._fmeAux_2.PerformLayout()
		Me._fmeAux_0.ResumeLayout(False)
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mshDados, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mshOs, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region
	Friend WithEvents mshDados As AxMSFlexGridLib.AxMSFlexGrid
	Friend WithEvents mshOs As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
End Class
