Partial Class frmIndicadorContinuidade
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIndicadorContinuidade))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me._lblAux_3 = New System.Windows.Forms.Label
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me._fmeAux_3 = New System.Windows.Forms.GroupBox
		Me.chkGrupoB = New System.Windows.Forms.CheckBox
		Me.chkGrupoA = New System.Windows.Forms.CheckBox
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox
		Me.txtArqCsv = New System.Windows.Forms.TextBox
		Me.cmdArqCsv = New System.Windows.Forms.Button
		Me.cmdExporta = New System.Windows.Forms.Button
		Me.cmdImprimir = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdProcessar = New System.Windows.Forms.Button
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox
		Me.chkDicri = New System.Windows.Forms.CheckBox
		Me.txtMesAnoFat = New System.Windows.Forms.TextBox
		Me.txtMesAnoInd = New System.Windows.Forms.TextBox
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me._fmeAux_2 = New System.Windows.Forms.GroupBox
		Me.cmdArquivo = New System.Windows.Forms.Button
		Me.txtArq = New System.Windows.Forms.TextBox
		Me.txtDmic = New System.Windows.Forms.TextBox
		Me.txtDec = New System.Windows.Forms.TextBox
		Me.txtFec = New System.Windows.Forms.TextBox
		Me.txtDic = New System.Windows.Forms.TextBox
		Me.txtFic = New System.Windows.Forms.TextBox
		Me._lblAux_15 = New System.Windows.Forms.Label
		Me._lblAux_14 = New System.Windows.Forms.Label
		Me._lblAux_13 = New System.Windows.Forms.Label
		Me._lblAux_12 = New System.Windows.Forms.Label
		Me._lblAux_16 = New System.Windows.Forms.Label
		Me._lblAux_17 = New System.Windows.Forms.Label
		Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblPerc = New System.Windows.Forms.Label
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me._fmeAux_3.SuspendLayout()
		Me._fmeAux_1.SuspendLayout()
		Me._fmeAux_0.SuspendLayout()
		Me._fmeAux_2.SuspendLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		' _lblAux_3
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(157, 19)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(82, 13)
		Me._lblAux_3.TabIndex = 3
		Me._lblAux_3.Text = "Mês/Ano Fat:"
		Me.ToolTip1.SetToolTip(Me._lblAux_3, "Mês e Ano referente ao faturamento")
		' _lblAux_2
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(9, 19)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(83, 13)
		Me._lblAux_2.TabIndex = 1
		Me._lblAux_2.Text = "Mês/Ano Ind:"
		Me.ToolTip1.SetToolTip(Me._lblAux_2, "Mês e Ano referente ao indicador de continuidade")
		' _fmeAux_3
		Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_3.Controls.Add(Me.chkGrupoB)
		Me._fmeAux_3.Controls.Add(Me.chkGrupoA)
		Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
		Me._fmeAux_3.Location = New System.Drawing.Point(322, 3)
		Me._fmeAux_3.Name = "_fmeAux_3"
		Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_3.Size = New System.Drawing.Size(177, 49)
		Me._fmeAux_3.TabIndex = 30
		Me._fmeAux_3.TabStop = False
		Me._fmeAux_3.Text = "Grupos"
		' chkGrupoB
		Me.chkGrupoB.BackColor = System.Drawing.SystemColors.Control
		Me.chkGrupoB.Checked = True
		Me.chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkGrupoB.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkGrupoB.Location = New System.Drawing.Point(100, 17)
		Me.chkGrupoB.Name = "chkGrupoB"
		Me.chkGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkGrupoB.Size = New System.Drawing.Size(74, 24)
		Me.chkGrupoB.TabIndex = 32
		Me.chkGrupoB.Text = "Grupo B"
		Me.chkGrupoB.UseVisualStyleBackColor = False
		' chkGrupoA
		Me.chkGrupoA.BackColor = System.Drawing.SystemColors.Control
		Me.chkGrupoA.Checked = True
		Me.chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkGrupoA.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkGrupoA.Location = New System.Drawing.Point(22, 17)
		Me.chkGrupoA.Name = "chkGrupoA"
		Me.chkGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkGrupoA.Size = New System.Drawing.Size(72, 24)
		Me.chkGrupoA.TabIndex = 31
		Me.chkGrupoA.Text = "Grupo A"
		Me.chkGrupoA.UseVisualStyleBackColor = False
		' _fmeAux_1
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.txtArqCsv)
		Me._fmeAux_1.Controls.Add(Me.cmdArqCsv)
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(2, 180)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(497, 43)
		Me._fmeAux_1.TabIndex = 20
		Me._fmeAux_1.TabStop = False
		Me._fmeAux_1.Text = "Exportação CSV"
		' txtArqCsv
		Me.txtArqCsv.AcceptsReturn = True
		Me.txtArqCsv.BackColor = System.Drawing.SystemColors.Control
		Me.txtArqCsv.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtArqCsv.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArqCsv.Location = New System.Drawing.Point(34, 16)
		Me.txtArqCsv.MaxLength = 0
		Me.txtArqCsv.Name = "txtArqCsv"
		Me.txtArqCsv.ReadOnly = True
		Me.txtArqCsv.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtArqCsv.Size = New System.Drawing.Size(460, 21)
		Me.txtArqCsv.TabIndex = 22
		Me.txtArqCsv.TabStop = False
		' cmdArqCsv
		Me.cmdArqCsv.BackColor = System.Drawing.SystemColors.Control
		Me.cmdArqCsv.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdArqCsv.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdArqCsv.Location = New System.Drawing.Point(5, 14)
		Me.cmdArqCsv.Name = "cmdArqCsv"
		Me.cmdArqCsv.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdArqCsv.Size = New System.Drawing.Size(28, 25)
		Me.cmdArqCsv.TabIndex = 21
		Me.cmdArqCsv.UseVisualStyleBackColor = False
		' cmdExporta
		Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExporta.Location = New System.Drawing.Point(151, 15)
		Me.cmdExporta.Name = "cmdExporta"
		Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExporta.Size = New System.Drawing.Size(93, 27)
		Me.cmdExporta.TabIndex = 28
		Me.cmdExporta.Text = "&Exporta CSV"
		Me.cmdExporta.UseVisualStyleBackColor = False
		' cmdImprimir
		Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImprimir.Location = New System.Drawing.Point(78, 15)
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImprimir.Size = New System.Drawing.Size(73, 27)
		Me.cmdImprimir.TabIndex = 27
		Me.cmdImprimir.Text = "Im&primir"
		Me.cmdImprimir.UseVisualStyleBackColor = False
		' cmdFechar
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(243, 15)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 27)
		Me.cmdFechar.TabIndex = 29
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		' cmdProcessar
		Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProcessar.Location = New System.Drawing.Point(5, 15)
		Me.cmdProcessar.Name = "cmdProcessar"
		Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProcessar.Size = New System.Drawing.Size(73, 27)
		Me.cmdProcessar.TabIndex = 26
		Me.cmdProcessar.Text = "P&rocessar"
		Me.cmdProcessar.UseVisualStyleBackColor = False
		' _fmeAux_0
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.chkDicri)
		Me._fmeAux_0.Controls.Add(Me.txtMesAnoFat)
		Me._fmeAux_0.Controls.Add(Me.txtMesAnoInd)
		Me._fmeAux_0.Controls.Add(Me._lblAux_3)
		Me._fmeAux_0.Controls.Add(Me._lblAux_2)
		Me._fmeAux_0.Font = New System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(2, 61)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(497, 40)
		Me._fmeAux_0.TabIndex = 0
		Me._fmeAux_0.TabStop = False
		' chkDicri
		Me.chkDicri.BackColor = System.Drawing.SystemColors.Control
		Me.chkDicri.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDicri.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDicri.Location = New System.Drawing.Point(346, 18)
		Me.chkDicri.Name = "chkDicri"
		Me.chkDicri.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDicri.Size = New System.Drawing.Size(145, 17)
		Me.chkDicri.TabIndex = 5
		Me.chkDicri.Text = "Arquivo de DICRI"
		Me.chkDicri.UseVisualStyleBackColor = False
		' txtMesAnoFat
		Me.txtMesAnoFat.AcceptsReturn = True
		Me.txtMesAnoFat.BackColor = System.Drawing.SystemColors.Window
		Me.txtMesAnoFat.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMesAnoFat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMesAnoFat.Location = New System.Drawing.Point(238, 15)
		Me.txtMesAnoFat.MaxLength = 0
		Me.txtMesAnoFat.Name = "txtMesAnoFat"
		Me.txtMesAnoFat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMesAnoFat.Size = New System.Drawing.Size(57, 21)
		Me.txtMesAnoFat.TabIndex = 4
		Me.txtMesAnoFat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		' txtMesAnoInd
		Me.txtMesAnoInd.AcceptsReturn = True
		Me.txtMesAnoInd.BackColor = System.Drawing.SystemColors.Window
		Me.txtMesAnoInd.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMesAnoInd.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMesAnoInd.Location = New System.Drawing.Point(93, 15)
		Me.txtMesAnoInd.MaxLength = 0
		Me.txtMesAnoInd.Name = "txtMesAnoInd"
		Me.txtMesAnoInd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMesAnoInd.Size = New System.Drawing.Size(57, 21)
		Me.txtMesAnoInd.TabIndex = 2
		Me.txtMesAnoInd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		' ProgressBar
		Me.ProgressBar.Location = New System.Drawing.Point(2, 246)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(455, 17)
		Me.ProgressBar.TabIndex = 24
		' _fmeAux_2
		Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_2.Controls.Add(Me.cmdArquivo)
		Me._fmeAux_2.Controls.Add(Me.txtArq)
		Me._fmeAux_2.Controls.Add(Me.txtDmic)
		Me._fmeAux_2.Controls.Add(Me.txtDec)
		Me._fmeAux_2.Controls.Add(Me.txtFec)
		Me._fmeAux_2.Controls.Add(Me.txtDic)
		Me._fmeAux_2.Controls.Add(Me.txtFic)
		Me._fmeAux_2.Controls.Add(Me._lblAux_15)
		Me._fmeAux_2.Controls.Add(Me._lblAux_14)
		Me._fmeAux_2.Controls.Add(Me._lblAux_13)
		Me._fmeAux_2.Controls.Add(Me._lblAux_12)
		Me._fmeAux_2.Controls.Add(Me._lblAux_16)
		Me._fmeAux_2.Controls.Add(Me._lblAux_17)
		Me._fmeAux_2.Font = New System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
		Me._fmeAux_2.Location = New System.Drawing.Point(2, 104)
		Me._fmeAux_2.Name = "_fmeAux_2"
		Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_2.Size = New System.Drawing.Size(497, 74)
		Me._fmeAux_2.TabIndex = 6
		Me._fmeAux_2.TabStop = False
		Me._fmeAux_2.Text = "Realizado"
		' cmdArquivo
		Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
		Me.cmdArquivo.Location = New System.Drawing.Point(40, 41)
		Me.cmdArquivo.Name = "cmdArquivo"
		Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
		Me.cmdArquivo.TabIndex = 18
		Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdArquivo.UseVisualStyleBackColor = False
		' txtArq
		Me.txtArq.AcceptsReturn = True
		Me.txtArq.BackColor = System.Drawing.SystemColors.Window
		Me.txtArq.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtArq.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArq.Location = New System.Drawing.Point(69, 43)
		Me.txtArq.MaxLength = 0
		Me.txtArq.Name = "txtArq"
		Me.txtArq.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtArq.Size = New System.Drawing.Size(424, 21)
		Me.txtArq.TabIndex = 19
		' txtDmic
		Me.txtDmic.AcceptsReturn = True
		Me.txtDmic.BackColor = System.Drawing.SystemColors.Window
		Me.txtDmic.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDmic.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDmic.Location = New System.Drawing.Point(436, 18)
		Me.txtDmic.MaxLength = 0
		Me.txtDmic.Name = "txtDmic"
		Me.txtDmic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDmic.Size = New System.Drawing.Size(57, 21)
		Me.txtDmic.TabIndex = 16
		Me.txtDmic.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		' txtDec
		Me.txtDec.AcceptsReturn = True
		Me.txtDec.BackColor = System.Drawing.SystemColors.Window
		Me.txtDec.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDec.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDec.Location = New System.Drawing.Point(40, 18)
		Me.txtDec.MaxLength = 0
		Me.txtDec.Name = "txtDec"
		Me.txtDec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDec.Size = New System.Drawing.Size(57, 21)
		Me.txtDec.TabIndex = 8
		Me.txtDec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		' txtFec
		Me.txtFec.AcceptsReturn = True
		Me.txtFec.BackColor = System.Drawing.SystemColors.Window
		Me.txtFec.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFec.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFec.Location = New System.Drawing.Point(134, 18)
		Me.txtFec.MaxLength = 0
		Me.txtFec.Name = "txtFec"
		Me.txtFec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFec.Size = New System.Drawing.Size(57, 21)
		Me.txtFec.TabIndex = 10
		Me.txtFec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		' txtDic
		Me.txtDic.AcceptsReturn = True
		Me.txtDic.BackColor = System.Drawing.SystemColors.Window
		Me.txtDic.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDic.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDic.Location = New System.Drawing.Point(245, 18)
		Me.txtDic.MaxLength = 0
		Me.txtDic.Name = "txtDic"
		Me.txtDic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDic.Size = New System.Drawing.Size(57, 21)
		Me.txtDic.TabIndex = 12
		Me.txtDic.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		' txtFic
		Me.txtFic.AcceptsReturn = True
		Me.txtFic.BackColor = System.Drawing.SystemColors.Window
		Me.txtFic.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFic.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFic.Location = New System.Drawing.Point(337, 18)
		Me.txtFic.MaxLength = 0
		Me.txtFic.Name = "txtFic"
		Me.txtFic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFic.Size = New System.Drawing.Size(57, 21)
		Me.txtFic.TabIndex = 14
		Me.txtFic.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		' _lblAux_15
		Me._lblAux_15.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
		Me._lblAux_15.Location = New System.Drawing.Point(309, 22)
		Me._lblAux_15.Name = "_lblAux_15"
		Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_15.Size = New System.Drawing.Size(33, 13)
		Me._lblAux_15.TabIndex = 13
		Me._lblAux_15.Text = "FIC.:"
		' _lblAux_14
		Me._lblAux_14.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
		Me._lblAux_14.Location = New System.Drawing.Point(214, 22)
		Me._lblAux_14.Name = "_lblAux_14"
		Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_14.Size = New System.Drawing.Size(33, 13)
		Me._lblAux_14.TabIndex = 11
		Me._lblAux_14.Text = "DIC.:"
		' _lblAux_13
		Me._lblAux_13.AutoSize = True
		Me._lblAux_13.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
		Me._lblAux_13.Location = New System.Drawing.Point(102, 22)
		Me._lblAux_13.Name = "_lblAux_13"
		Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_13.Size = New System.Drawing.Size(32, 13)
		Me._lblAux_13.TabIndex = 9
		Me._lblAux_13.Text = "FEC.:"
		' _lblAux_12
		Me._lblAux_12.AutoSize = True
		Me._lblAux_12.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
		Me._lblAux_12.Location = New System.Drawing.Point(8, 22)
		Me._lblAux_12.Name = "_lblAux_12"
		Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_12.Size = New System.Drawing.Size(34, 13)
		Me._lblAux_12.TabIndex = 7
		Me._lblAux_12.Text = "DEC.:"
		' _lblAux_16
		Me._lblAux_16.AutoSize = True
		Me._lblAux_16.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
		Me._lblAux_16.Location = New System.Drawing.Point(395, 22)
		Me._lblAux_16.Name = "_lblAux_16"
		Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_16.Size = New System.Drawing.Size(43, 13)
		Me._lblAux_16.TabIndex = 15
		Me._lblAux_16.Text = "DMIC.:"
		' _lblAux_17
		Me._lblAux_17.AutoSize = True
		Me._lblAux_17.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_17, CType(17, Short))
		Me._lblAux_17.Location = New System.Drawing.Point(8, 47)
		Me._lblAux_17.Name = "_lblAux_17"
		Me._lblAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_17.Size = New System.Drawing.Size(33, 13)
		Me._lblAux_17.TabIndex = 17
		Me._lblAux_17.Text = "Arq.:"
		' _lblAux_0
		Me._lblAux_0.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.Font = New System.Drawing.Font("Courier New", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(2, 264)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(497, 39)
		Me._lblAux_0.TabIndex = 33
		Me._lblAux_0.Text = "Importante: Primeiro faça a carga do DIC/FIC e DMIC e depois a carga do DICRI! Ou" &
			"tra forma poderá ocorrer problemas no ressarcimento."
		' lblInfo
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(2, 230)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(497, 17)
		Me.lblInfo.TabIndex = 23
		' lblPerc
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(456, 246)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 25
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		' frmIndicadorContinuidade
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(503, 303)
		Me.ControlBox = False
		Me.Controls.Add(Me._fmeAux_3)
		Me.Controls.Add(Me._fmeAux_1)
		Me.Controls.Add(Me.cmdExporta)
		Me.Controls.Add(Me.cmdImprimir)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdProcessar)
		Me.Controls.Add(Me._fmeAux_0)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me._fmeAux_2)
		Me.Controls.Add(Me._lblAux_0)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.lblPerc)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(191, 144)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(519, 342)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(519, 342)
		Me.Name = "frmIndicadorContinuidade"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Indicadores de Continuidade"
		Me._fmeAux_3.ResumeLayout(False)
		Me._fmeAux_1.ResumeLayout(False)
		Me._fmeAux_1.PerformLayout
		Me._fmeAux_0.ResumeLayout(False)
		Me._fmeAux_0.PerformLayout
		Me._fmeAux_2.ResumeLayout(False)
		Me._fmeAux_2.PerformLayout
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
