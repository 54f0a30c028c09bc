Partial Friend Class frmEmissaoTseeDmr
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmissaoTseeDmr))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkMP950 = New System.Windows.Forms.CheckBox
		Me.chkTarifaEspecial = New System.Windows.Forms.CheckBox
		Me.chkREN_821_2018 = New System.Windows.Forms.CheckBox
		Me.txtValida = New System.Windows.Forms.TextBox
		Me.txtArquivo = New System.Windows.Forms.TextBox
		Me.cmdExporta = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdArquivo = New System.Windows.Forms.Button
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox
		Me.chkDez = New System.Windows.Forms.CheckBox
		Me.chkSet = New System.Windows.Forms.CheckBox
		Me.chkMar = New System.Windows.Forms.CheckBox
		Me.opbAnual = New System.Windows.Forms.RadioButton
		Me.opbMensal = New System.Windows.Forms.RadioButton
		Me.chkJun = New System.Windows.Forms.CheckBox
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox
		Me.opbXml = New System.Windows.Forms.RadioButton
		Me.opbCsv = New System.Windows.Forms.RadioButton
		Me.cmdProcessar = New System.Windows.Forms.Button
		Me.cmdValidar = New System.Windows.Forms.Button
		Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog
		Me.dtpMesAno = New System.Windows.Forms.DateTimePicker
		Me.mfgResidencial = New AxMSFlexGridLib.AxMSFlexGrid
		Me.mfgTotal = New AxMSFlexGridLib.AxMSFlexGrid
		Me.lblQtdSemCodFam = New System.Windows.Forms.Label
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblPerc = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.fbdTsee = New System.Windows.Forms.FolderBrowserDialog
		Me._fmeAux_1.SuspendLayout()
		Me._fmeAux_0.SuspendLayout()
		CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mfgResidencial, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mfgTotal, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'chkMP950
		'
		Me.chkMP950.BackColor = System.Drawing.SystemColors.Control
		Me.chkMP950.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMP950.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMP950.Location = New System.Drawing.Point(229, 45)
		Me.chkMP950.Name = "chkMP950"
		Me.chkMP950.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMP950.Size = New System.Drawing.Size(69, 16)
		Me.chkMP950.TabIndex = 27
		Me.chkMP950.TabStop = False
		Me.chkMP950.Text = "M.P.950"
		Me.chkMP950.UseVisualStyleBackColor = False
		'
		'chkTarifaEspecial
		'
		Me.chkTarifaEspecial.BackColor = System.Drawing.SystemColors.Control
		Me.chkTarifaEspecial.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTarifaEspecial.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTarifaEspecial.Location = New System.Drawing.Point(229, 24)
		Me.chkTarifaEspecial.Name = "chkTarifaEspecial"
		Me.chkTarifaEspecial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTarifaEspecial.Size = New System.Drawing.Size(90, 17)
		Me.chkTarifaEspecial.TabIndex = 26
		Me.chkTarifaEspecial.TabStop = False
		Me.chkTarifaEspecial.Text = "Tar.Especial"
		Me.chkTarifaEspecial.UseVisualStyleBackColor = False
		'
		'chkREN_821_2018
		'
		Me.chkREN_821_2018.BackColor = System.Drawing.SystemColors.Control
		Me.chkREN_821_2018.Checked = True
		Me.chkREN_821_2018.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkREN_821_2018.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkREN_821_2018.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkREN_821_2018.Location = New System.Drawing.Point(229, 3)
		Me.chkREN_821_2018.Name = "chkREN_821_2018"
		Me.chkREN_821_2018.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkREN_821_2018.Size = New System.Drawing.Size(90, 15)
		Me.chkREN_821_2018.TabIndex = 25
		Me.chkREN_821_2018.TabStop = False
		Me.chkREN_821_2018.Text = "REN 821/2018"
		Me.chkREN_821_2018.UseVisualStyleBackColor = False
		'
		'txtValida
		'
		Me.txtValida.AcceptsReturn = True
		Me.txtValida.BackColor = System.Drawing.SystemColors.Window
		Me.txtValida.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtValida.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtValida.Location = New System.Drawing.Point(523, 14)
		Me.txtValida.MaxLength = 0
		Me.txtValida.Multiline = True
		Me.txtValida.Name = "txtValida"
		Me.txtValida.ReadOnly = True
		Me.txtValida.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtValida.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtValida.Size = New System.Drawing.Size(123, 58)
		Me.txtValida.TabIndex = 3
		Me.txtValida.TabStop = False
		'
		'txtArquivo
		'
		Me.txtArquivo.AcceptsReturn = True
		Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
		Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArquivo.Location = New System.Drawing.Point(74, 131)
		Me.txtArquivo.MaxLength = 0
		Me.txtArquivo.Name = "txtArquivo"
		Me.txtArquivo.ReadOnly = True
		Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtArquivo.Size = New System.Drawing.Size(572, 21)
		Me.txtArquivo.TabIndex = 18
		Me.txtArquivo.TabStop = False
		'
		'cmdExporta
		'
		Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExporta.Image = CType(resources.GetObject("cmdExporta.Image"), System.Drawing.Image)
		Me.cmdExporta.Location = New System.Drawing.Point(76, 1)
		Me.cmdExporta.Name = "cmdExporta"
		Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExporta.Size = New System.Drawing.Size(73, 57)
		Me.cmdExporta.TabIndex = 5
		Me.cmdExporta.Text = "&Exportar"
		Me.cmdExporta.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdExporta.UseVisualStyleBackColor = False
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
		Me.cmdFechar.Location = New System.Drawing.Point(149, 1)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
		Me.cmdFechar.TabIndex = 6
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdArquivo
		'
		Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
		Me.cmdArquivo.Location = New System.Drawing.Point(46, 131)
		Me.cmdArquivo.Name = "cmdArquivo"
		Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
		Me.cmdArquivo.TabIndex = 17
		Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdArquivo.UseVisualStyleBackColor = False
		'
		'_fmeAux_1
		'
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.chkDez)
		Me._fmeAux_1.Controls.Add(Me.chkSet)
		Me._fmeAux_1.Controls.Add(Me.chkMar)
		Me._fmeAux_1.Controls.Add(Me.opbAnual)
		Me._fmeAux_1.Controls.Add(Me.opbMensal)
		Me._fmeAux_1.Controls.Add(Me.chkJun)
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(121, 59)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(396, 37)
		Me._fmeAux_1.TabIndex = 9
		Me._fmeAux_1.TabStop = False
		'
		'chkDez
		'
		Me.chkDez.BackColor = System.Drawing.SystemColors.Control
		Me.chkDez.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDez.Enabled = False
		Me.chkDez.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDez.Location = New System.Drawing.Point(317, 15)
		Me.chkDez.Name = "chkDez"
		Me.chkDez.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDez.Size = New System.Drawing.Size(75, 15)
		Me.chkDez.TabIndex = 15
		Me.chkDez.Text = "Dezembro"
		Me.chkDez.UseVisualStyleBackColor = False
		'
		'chkSet
		'
		Me.chkSet.BackColor = System.Drawing.SystemColors.Control
		Me.chkSet.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSet.Enabled = False
		Me.chkSet.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSet.Location = New System.Drawing.Point(240, 15)
		Me.chkSet.Name = "chkSet"
		Me.chkSet.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSet.Size = New System.Drawing.Size(75, 15)
		Me.chkSet.TabIndex = 14
		Me.chkSet.Text = "Setembro"
		Me.chkSet.UseVisualStyleBackColor = False
		'
		'chkMar
		'
		Me.chkMar.BackColor = System.Drawing.SystemColors.Control
		Me.chkMar.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMar.Enabled = False
		Me.chkMar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMar.Location = New System.Drawing.Point(126, 15)
		Me.chkMar.Name = "chkMar"
		Me.chkMar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMar.Size = New System.Drawing.Size(56, 19)
		Me.chkMar.TabIndex = 13
		Me.chkMar.Text = "Março"
		Me.chkMar.UseVisualStyleBackColor = False
		'
		'opbAnual
		'
		Me.opbAnual.BackColor = System.Drawing.SystemColors.Control
		Me.opbAnual.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbAnual.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbAnual.Location = New System.Drawing.Point(72, 15)
		Me.opbAnual.Name = "opbAnual"
		Me.opbAnual.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbAnual.Size = New System.Drawing.Size(53, 15)
		Me.opbAnual.TabIndex = 11
		Me.opbAnual.TabStop = True
		Me.opbAnual.Text = "Anual"
		Me.opbAnual.UseVisualStyleBackColor = False
		'
		'opbMensal
		'
		Me.opbMensal.BackColor = System.Drawing.SystemColors.Control
		Me.opbMensal.Checked = True
		Me.opbMensal.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbMensal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbMensal.Location = New System.Drawing.Point(9, 15)
		Me.opbMensal.Name = "opbMensal"
		Me.opbMensal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbMensal.Size = New System.Drawing.Size(58, 15)
		Me.opbMensal.TabIndex = 10
		Me.opbMensal.TabStop = True
		Me.opbMensal.Text = "Mensal"
		Me.opbMensal.UseVisualStyleBackColor = False
		'
		'chkJun
		'
		Me.chkJun.BackColor = System.Drawing.SystemColors.Control
		Me.chkJun.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkJun.Enabled = False
		Me.chkJun.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkJun.Location = New System.Drawing.Point(184, 15)
		Me.chkJun.Name = "chkJun"
		Me.chkJun.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkJun.Size = New System.Drawing.Size(56, 15)
		Me.chkJun.TabIndex = 12
		Me.chkJun.Text = "Junho"
		Me.chkJun.UseVisualStyleBackColor = False
		'
		'_fmeAux_0
		'
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.opbXml)
		Me._fmeAux_0.Controls.Add(Me.opbCsv)
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(120, 92)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(126, 37)
		Me._fmeAux_0.TabIndex = 13
		Me._fmeAux_0.TabStop = False
		'
		'opbXml
		'
		Me.opbXml.BackColor = System.Drawing.SystemColors.Control
		Me.opbXml.Checked = True
		Me.opbXml.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbXml.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbXml.Location = New System.Drawing.Point(9, 15)
		Me.opbXml.Name = "opbXml"
		Me.opbXml.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbXml.Size = New System.Drawing.Size(47, 15)
		Me.opbXml.TabIndex = 14
		Me.opbXml.TabStop = True
		Me.opbXml.Text = "XML"
		Me.opbXml.UseVisualStyleBackColor = False
		'
		'opbCsv
		'
		Me.opbCsv.BackColor = System.Drawing.SystemColors.Control
		Me.opbCsv.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbCsv.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbCsv.Location = New System.Drawing.Point(71, 15)
		Me.opbCsv.Name = "opbCsv"
		Me.opbCsv.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbCsv.Size = New System.Drawing.Size(46, 15)
		Me.opbCsv.TabIndex = 15
		Me.opbCsv.TabStop = True
		Me.opbCsv.Text = "CSV"
		Me.opbCsv.UseVisualStyleBackColor = False
		'
		'cmdProcessar
		'
		Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProcessar.Image = CType(resources.GetObject("cmdProcessar.Image"), System.Drawing.Image)
		Me.cmdProcessar.Location = New System.Drawing.Point(3, 1)
		Me.cmdProcessar.Name = "cmdProcessar"
		Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProcessar.Size = New System.Drawing.Size(73, 57)
		Me.cmdProcessar.TabIndex = 4
		Me.cmdProcessar.Text = "P&rocessar"
		Me.cmdProcessar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdProcessar.UseVisualStyleBackColor = False
		'
		'cmdValidar
		'
		Me.cmdValidar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdValidar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdValidar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdValidar.Image = CType(resources.GetObject("cmdValidar.Image"), System.Drawing.Image)
		Me.cmdValidar.Location = New System.Drawing.Point(445, 3)
		Me.cmdValidar.Name = "cmdValidar"
		Me.cmdValidar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdValidar.Size = New System.Drawing.Size(73, 57)
		Me.cmdValidar.TabIndex = 0
		Me.cmdValidar.Text = "&Validar"
		Me.cmdValidar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdValidar.UseVisualStyleBackColor = False
		'
		'mfgDados
		'
		Me.mfgDados.Location = New System.Drawing.Point(262, 202)
		Me.mfgDados.Name = "mfgDados"
		Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgDados.Size = New System.Drawing.Size(32, 32)
		Me.mfgDados.TabIndex = 22
		Me.mfgDados.Visible = False
		'
		'ProgressBar
		'
		Me.ProgressBar.Location = New System.Drawing.Point(3, 177)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(602, 17)
		Me.ProgressBar.TabIndex = 20
		'
		'dtpMesAno
		'
		Me.dtpMesAno.CustomFormat = "MM/yyyy"
		Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpMesAno.Location = New System.Drawing.Point(49, 70)
		Me.dtpMesAno.Name = "dtpMesAno"
		Me.dtpMesAno.Size = New System.Drawing.Size(68, 21)
		Me.dtpMesAno.TabIndex = 8
		'
		'mfgResidencial
		'
		Me.mfgResidencial.Location = New System.Drawing.Point(294, 202)
		Me.mfgResidencial.Name = "mfgResidencial"
		Me.mfgResidencial.OcxState = CType(resources.GetObject("mfgResidencial.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgResidencial.Size = New System.Drawing.Size(32, 32)
		Me.mfgResidencial.TabIndex = 23
		Me.mfgResidencial.Visible = False
		'
		'mfgTotal
		'
		Me.mfgTotal.Location = New System.Drawing.Point(326, 202)
		Me.mfgTotal.Name = "mfgTotal"
		Me.mfgTotal.OcxState = CType(resources.GetObject("mfgTotal.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgTotal.Size = New System.Drawing.Size(32, 32)
		Me.mfgTotal.TabIndex = 24
		Me.mfgTotal.Visible = False
		'
		'lblQtdSemCodFam
		'
		Me.lblQtdSemCodFam.BackColor = System.Drawing.Color.Transparent
		Me.lblQtdSemCodFam.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblQtdSemCodFam.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblQtdSemCodFam.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblQtdSemCodFam.ForeColor = System.Drawing.Color.Red
		Me.lblQtdSemCodFam.Location = New System.Drawing.Point(523, 73)
		Me.lblQtdSemCodFam.Name = "lblQtdSemCodFam"
		Me.lblQtdSemCodFam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblQtdSemCodFam.Size = New System.Drawing.Size(123, 23)
		Me.lblQtdSemCodFam.TabIndex = 1
		Me.lblQtdSemCodFam.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_2
		'
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(528, 1)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(121, 13)
		Me._lblAux_2.TabIndex = 2
		Me._lblAux_2.Text = "Sem Código Familiar"
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(3, 137)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(48, 13)
		Me._lblAux_1.TabIndex = 16
		Me._lblAux_1.Text = "Arquivo:"
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(3, 161)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(643, 17)
		Me.lblInfo.TabIndex = 19
		'
		'lblPerc
		'
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(603, 177)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 21
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblAux_0
		'
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(3, 74)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(53, 13)
		Me._lblAux_0.TabIndex = 7
		Me._lblAux_0.Text = "Mês/Ano:"
		'
		'frmEmissaoTseeDmr
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(650, 198)
		Me.ControlBox = False
		Me.Controls.Add(Me.chkMP950)
		Me.Controls.Add(Me.chkTarifaEspecial)
		Me.Controls.Add(Me.chkREN_821_2018)
		Me.Controls.Add(Me.txtValida)
		Me.Controls.Add(Me.txtArquivo)
		Me.Controls.Add(Me.cmdExporta)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdArquivo)
		Me.Controls.Add(Me._fmeAux_1)
		Me.Controls.Add(Me._fmeAux_0)
		Me.Controls.Add(Me.cmdProcessar)
		Me.Controls.Add(Me.cmdValidar)
		Me.Controls.Add(Me.mfgDados)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.dtpMesAno)
		Me.Controls.Add(Me.mfgResidencial)
		Me.Controls.Add(Me.mfgTotal)
		Me.Controls.Add(Me.lblQtdSemCodFam)
		Me.Controls.Add(Me._lblAux_2)
		Me.Controls.Add(Me._lblAux_1)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.lblPerc)
		Me.Controls.Add(Me._lblAux_0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmEmissaoTseeDmr"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Emissão TSEE DMR (novo)"
		Me._fmeAux_1.ResumeLayout(False)
		Me._fmeAux_0.ResumeLayout(False)
		CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mfgResidencial, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mfgTotal, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public WithEvents chkDez As System.Windows.Forms.CheckBox
	Public WithEvents chkSet As System.Windows.Forms.CheckBox
	Public WithEvents chkMar As System.Windows.Forms.CheckBox
#End Region
End Class
