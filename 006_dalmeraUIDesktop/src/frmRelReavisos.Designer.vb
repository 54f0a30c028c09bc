<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelReavisos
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
	Public WithEvents chkDesconsiderar As System.Windows.Forms.CheckBox
	Public WithEvents dtpDesconsiderar As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
	Public WithEvents cmdBaixaReavisos As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents chkFaturas As System.Windows.Forms.CheckBox
	Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
	Public WithEvents chkLigados As System.Windows.Forms.CheckBox
	Public WithEvents chkDesligados As System.Windows.Forms.CheckBox
	Public WithEvents chkCortados As System.Windows.Forms.CheckBox
	Public WithEvents chkDesativados As System.Windows.Forms.CheckBox
	Public WithEvents _fmeAux_4 As System.Windows.Forms.GroupBox
	Public WithEvents dtpInicial As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpFinal As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents opbSemReaviso As System.Windows.Forms.RadioButton
	Public WithEvents opbPrazo As System.Windows.Forms.RadioButton
	Public WithEvents opbCortado As System.Windows.Forms.RadioButton
	Public WithEvents opbEntregue As System.Windows.Forms.RadioButton
	Public WithEvents opbReaviso As System.Windows.Forms.RadioButton
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelReavisos))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me._fmeAux_3 = New System.Windows.Forms.GroupBox
		Me.chkDesconsiderar = New System.Windows.Forms.CheckBox
		Me.dtpDesconsiderar = New System.Windows.Forms.DateTimePicker
		Me._lblAux_3 = New System.Windows.Forms.Label
		Me.cmdBaixaReavisos = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdImprimir = New System.Windows.Forms.Button
		Me._fmeAux_2 = New System.Windows.Forms.GroupBox
		Me.chkFaturas = New System.Windows.Forms.CheckBox
		Me.dtpMesAno = New System.Windows.Forms.DateTimePicker
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me._fmeAux_4 = New System.Windows.Forms.GroupBox
		Me.chkLigados = New System.Windows.Forms.CheckBox
		Me.chkDesligados = New System.Windows.Forms.CheckBox
		Me.chkCortados = New System.Windows.Forms.CheckBox
		Me.chkDesativados = New System.Windows.Forms.CheckBox
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox
		Me.dtpInicial = New System.Windows.Forms.DateTimePicker
		Me.dtpFinal = New System.Windows.Forms.DateTimePicker
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox
		Me.opbSemReaviso = New System.Windows.Forms.RadioButton
		Me.opbPrazo = New System.Windows.Forms.RadioButton
		Me.opbCortado = New System.Windows.Forms.RadioButton
		Me.opbEntregue = New System.Windows.Forms.RadioButton
		Me.opbReaviso = New System.Windows.Forms.RadioButton
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblPerc = New System.Windows.Forms.Label
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me._fmeAux_3.SuspendLayout()
		Me._fmeAux_2.SuspendLayout()
		Me._fmeAux_4.SuspendLayout()
		Me._fmeAux_0.SuspendLayout()
		Me._fmeAux_1.SuspendLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_3.Controls.Add(Me.chkDesconsiderar)
		Me._fmeAux_3.Controls.Add(Me.dtpDesconsiderar)
		Me._fmeAux_3.Controls.Add(Me._lblAux_3)
		Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
		Me._fmeAux_3.Location = New System.Drawing.Point(4, 103)
		Me._fmeAux_3.Name = "_fmeAux_3"
		Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_3.Size = New System.Drawing.Size(157, 40)
		Me._fmeAux_3.TabIndex = 26
		Me._fmeAux_3.TabStop = False
		Me.chkDesconsiderar.BackColor = System.Drawing.SystemColors.Control
		Me.chkDesconsiderar.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDesconsiderar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDesconsiderar.Location = New System.Drawing.Point(4, 1)
		Me.chkDesconsiderar.Name = "chkDesconsiderar"
		Me.chkDesconsiderar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDesconsiderar.Size = New System.Drawing.Size(149, 18)
		Me.chkDesconsiderar.TabIndex = 27
		Me.chkDesconsiderar.Text = "Desconsiderar Faturas em:"
		Me.chkDesconsiderar.UseVisualStyleBackColor = False
		Me.dtpDesconsiderar.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpDesconsiderar.Location = New System.Drawing.Point(84, 15)
		Me.dtpDesconsiderar.Name = "dtpDesconsiderar"
		Me.dtpDesconsiderar.Size = New System.Drawing.Size(65, 24)
		Me.dtpDesconsiderar.TabIndex = 28
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(35, 19)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(65, 17)
		Me._lblAux_3.TabIndex = 29
		Me._lblAux_3.Text = "Mês/Ano:"
		Me.cmdBaixaReavisos.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBaixaReavisos.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBaixaReavisos.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBaixaReavisos.Image = CType(resources.GetObject("cmdBaixaReavisos.Image"), System.Drawing.Image)
		Me.cmdBaixaReavisos.Location = New System.Drawing.Point(239, 104)
		Me.cmdBaixaReavisos.Name = "cmdBaixaReavisos"
		Me.cmdBaixaReavisos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBaixaReavisos.Size = New System.Drawing.Size(73, 57)
		Me.cmdBaixaReavisos.TabIndex = 25
		Me.cmdBaixaReavisos.Text = "Baixa Reavisos"
		Me.cmdBaixaReavisos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdBaixaReavisos.UseVisualStyleBackColor = False
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
		Me.cmdFechar.Location = New System.Drawing.Point(310, 104)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
		Me.cmdFechar.TabIndex = 24
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
		Me.cmdImprimir.Location = New System.Drawing.Point(164, 104)
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
		Me.cmdImprimir.TabIndex = 23
		Me.cmdImprimir.Text = "Im&primir"
		Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdImprimir.UseVisualStyleBackColor = False
		Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_2.Controls.Add(Me.chkFaturas)
		Me._fmeAux_2.Controls.Add(Me.dtpMesAno)
		Me._fmeAux_2.Controls.Add(Me._lblAux_0)
		Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
		Me._fmeAux_2.Location = New System.Drawing.Point(128, 62)
		Me._fmeAux_2.Name = "_fmeAux_2"
		Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_2.Size = New System.Drawing.Size(153, 40)
		Me._fmeAux_2.TabIndex = 16
		Me._fmeAux_2.TabStop = False
		Me.chkFaturas.BackColor = System.Drawing.SystemColors.Control
		Me.chkFaturas.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFaturas.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFaturas.Location = New System.Drawing.Point(5, 1)
		Me.chkFaturas.Name = "chkFaturas"
		Me.chkFaturas.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFaturas.Size = New System.Drawing.Size(80, 16)
		Me.chkFaturas.TabIndex = 17
		Me.chkFaturas.Text = "Faturas em:"
		Me.chkFaturas.UseVisualStyleBackColor = False
		Me.dtpMesAno.CustomFormat = "dd/MM/yyyy"
		Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpMesAno.Location = New System.Drawing.Point(69, 14)
		Me.dtpMesAno.Name = "dtpMesAno"
		Me.dtpMesAno.Size = New System.Drawing.Size(78, 24)
		Me.dtpMesAno.TabIndex = 19
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(3, 18)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(65, 17)
		Me._lblAux_0.TabIndex = 18
		Me._lblAux_0.Text = "Mês/Ano:"
		Me._fmeAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_4.Controls.Add(Me.chkLigados)
		Me._fmeAux_4.Controls.Add(Me.chkDesligados)
		Me._fmeAux_4.Controls.Add(Me.chkCortados)
		Me._fmeAux_4.Controls.Add(Me.chkDesativados)
		Me._fmeAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_4, CType(4, Short))
		Me._fmeAux_4.Location = New System.Drawing.Point(286, 4)
		Me._fmeAux_4.Name = "_fmeAux_4"
		Me._fmeAux_4.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_4.Size = New System.Drawing.Size(97, 98)
		Me._fmeAux_4.TabIndex = 11
		Me._fmeAux_4.TabStop = False
		Me._fmeAux_4.Text = "Situação U.C."
		Me.chkLigados.BackColor = System.Drawing.SystemColors.Control
		Me.chkLigados.Checked = True
		Me.chkLigados.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkLigados.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLigados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkLigados.Location = New System.Drawing.Point(6, 18)
		Me.chkLigados.Name = "chkLigados"
		Me.chkLigados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLigados.Size = New System.Drawing.Size(80, 17)
		Me.chkLigados.TabIndex = 12
		Me.chkLigados.Text = "Ligados"
		Me.chkLigados.UseVisualStyleBackColor = False
		Me.chkDesligados.BackColor = System.Drawing.SystemColors.Control
		Me.chkDesligados.Checked = True
		Me.chkDesligados.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkDesligados.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDesligados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDesligados.Location = New System.Drawing.Point(6, 37)
		Me.chkDesligados.Name = "chkDesligados"
		Me.chkDesligados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDesligados.Size = New System.Drawing.Size(80, 17)
		Me.chkDesligados.TabIndex = 13
		Me.chkDesligados.Text = "Desligados"
		Me.chkDesligados.UseVisualStyleBackColor = False
		Me.chkCortados.BackColor = System.Drawing.SystemColors.Control
		Me.chkCortados.Checked = True
		Me.chkCortados.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkCortados.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCortados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCortados.Location = New System.Drawing.Point(6, 57)
		Me.chkCortados.Name = "chkCortados"
		Me.chkCortados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCortados.Size = New System.Drawing.Size(80, 17)
		Me.chkCortados.TabIndex = 14
		Me.chkCortados.Text = "Cortados"
		Me.chkCortados.UseVisualStyleBackColor = False
		Me.chkDesativados.BackColor = System.Drawing.SystemColors.Control
		Me.chkDesativados.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDesativados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDesativados.Location = New System.Drawing.Point(6, 76)
		Me.chkDesativados.Name = "chkDesativados"
		Me.chkDesativados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDesativados.Size = New System.Drawing.Size(80, 18)
		Me.chkDesativados.TabIndex = 15
		Me.chkDesativados.Text = "Desativados"
		Me.chkDesativados.UseVisualStyleBackColor = False
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.dtpInicial)
		Me._fmeAux_0.Controls.Add(Me.dtpFinal)
		Me._fmeAux_0.Controls.Add(Me._lblAux_2)
		Me._fmeAux_0.Controls.Add(Me._lblAux_1)
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(128, 4)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(153, 58)
		Me._fmeAux_0.TabIndex = 6
		Me._fmeAux_0.TabStop = False
		Me._fmeAux_0.Text = "Período"
		Me.dtpInicial.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpInicial.Location = New System.Drawing.Point(58, 11)
		Me.dtpInicial.Name = "dtpInicial"
		Me.dtpInicial.Size = New System.Drawing.Size(89, 24)
		Me.dtpInicial.TabIndex = 8
		Me.dtpFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpFinal.Location = New System.Drawing.Point(58, 33)
		Me.dtpFinal.Name = "dtpFinal"
		Me.dtpFinal.Size = New System.Drawing.Size(89, 24)
		Me.dtpFinal.TabIndex = 10
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(9, 37)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(39, 17)
		Me._lblAux_2.TabIndex = 9
		Me._lblAux_2.Text = "Final:"
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(9, 16)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(45, 17)
		Me._lblAux_1.TabIndex = 7
		Me._lblAux_1.Text = "Inicial:"
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.opbSemReaviso)
		Me._fmeAux_1.Controls.Add(Me.opbPrazo)
		Me._fmeAux_1.Controls.Add(Me.opbCortado)
		Me._fmeAux_1.Controls.Add(Me.opbEntregue)
		Me._fmeAux_1.Controls.Add(Me.opbReaviso)
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(4, 4)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(120, 98)
		Me._fmeAux_1.TabIndex = 0
		Me._fmeAux_1.TabStop = False
		Me._fmeAux_1.Text = "Situação do reaviso"
		Me.opbSemReaviso.BackColor = System.Drawing.SystemColors.Control
		Me.opbSemReaviso.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbSemReaviso.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbSemReaviso.Location = New System.Drawing.Point(7, 78)
		Me.opbSemReaviso.Name = "opbSemReaviso"
		Me.opbSemReaviso.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbSemReaviso.Size = New System.Drawing.Size(88, 16)
		Me.opbSemReaviso.TabIndex = 5
		Me.opbSemReaviso.TabStop = True
		Me.opbSemReaviso.Text = "Sem Reaviso"
		Me.opbSemReaviso.UseVisualStyleBackColor = False
		Me.opbPrazo.BackColor = System.Drawing.SystemColors.Control
		Me.opbPrazo.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbPrazo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbPrazo.Location = New System.Drawing.Point(7, 63)
		Me.opbPrazo.Name = "opbPrazo"
		Me.opbPrazo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbPrazo.Size = New System.Drawing.Size(88, 16)
		Me.opbPrazo.TabIndex = 4
		Me.opbPrazo.TabStop = True
		Me.opbPrazo.Text = "Vecto Prazo"
		Me.opbPrazo.UseVisualStyleBackColor = False
		Me.opbCortado.BackColor = System.Drawing.SystemColors.Control
		Me.opbCortado.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbCortado.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbCortado.Location = New System.Drawing.Point(7, 47)
		Me.opbCortado.Name = "opbCortado"
		Me.opbCortado.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbCortado.Size = New System.Drawing.Size(88, 16)
		Me.opbCortado.TabIndex = 3
		Me.opbCortado.TabStop = True
		Me.opbCortado.Text = "Cortado"
		Me.opbCortado.UseVisualStyleBackColor = False
		Me.opbEntregue.BackColor = System.Drawing.SystemColors.Control
		Me.opbEntregue.Checked = True
		Me.opbEntregue.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbEntregue.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbEntregue.Location = New System.Drawing.Point(7, 31)
		Me.opbEntregue.Name = "opbEntregue"
		Me.opbEntregue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbEntregue.Size = New System.Drawing.Size(88, 16)
		Me.opbEntregue.TabIndex = 2
		Me.opbEntregue.TabStop = True
		Me.opbEntregue.Text = "Entregue"
		Me.opbEntregue.UseVisualStyleBackColor = False
		Me.opbReaviso.BackColor = System.Drawing.SystemColors.Control
		Me.opbReaviso.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbReaviso.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbReaviso.Location = New System.Drawing.Point(7, 15)
		Me.opbReaviso.Name = "opbReaviso"
		Me.opbReaviso.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbReaviso.Size = New System.Drawing.Size(88, 16)
		Me.opbReaviso.TabIndex = 1
		Me.opbReaviso.TabStop = True
		Me.opbReaviso.Text = "Não Entregue"
		Me.opbReaviso.UseVisualStyleBackColor = False
		Me.ProgressBar.Location = New System.Drawing.Point(4, 182)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(337, 17)
		Me.ProgressBar.TabIndex = 21
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(4, 166)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(379, 17)
		Me.lblInfo.TabIndex = 20
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(340, 182)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 22
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(389, 208)
		Me.ControlBox = False
		Me.Controls.Add(Me._fmeAux_3)
		Me.Controls.Add(Me.cmdBaixaReavisos)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdImprimir)
		Me.Controls.Add(Me._fmeAux_2)
		Me.Controls.Add(Me._fmeAux_4)
		Me.Controls.Add(Me._fmeAux_0)
		Me.Controls.Add(Me._fmeAux_1)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.lblPerc)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRelReavisos"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Listagem de reavisos"
		Me._fmeAux_3.ResumeLayout(False)
		Me._fmeAux_3.PerformLayout()
		Me._fmeAux_2.ResumeLayout(False)
		Me._fmeAux_2.PerformLayout()
		Me._fmeAux_4.ResumeLayout(False)
		Me._fmeAux_0.ResumeLayout(False)
		Me._fmeAux_0.PerformLayout()
		Me._fmeAux_1.ResumeLayout(False)
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
