<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAtualizaLeituras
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
	Public WithEvents dtpIni As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpFim As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdLocalizar As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents opbAtualizados As System.Windows.Forms.RadioButton
	Public WithEvents opbNaoAtualizados As System.Windows.Forms.RadioButton
	Public WithEvents opbTodos As System.Windows.Forms.RadioButton
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAtualizaLeituras))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox
		Me.dtpIni = New System.Windows.Forms.DateTimePicker
		Me.dtpFim = New System.Windows.Forms.DateTimePicker
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me.cmdLocalizar = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdSalvar = New System.Windows.Forms.Button
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox
		Me.opbAtualizados = New System.Windows.Forms.RadioButton
		Me.opbNaoAtualizados = New System.Windows.Forms.RadioButton
		Me.opbTodos = New System.Windows.Forms.RadioButton
		Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblPerc = New System.Windows.Forms.Label
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me._fmeAux_1.SuspendLayout()
		Me._fmeAux_0.SuspendLayout()
		CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'_fmeAux_1
		'
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.dtpIni)
		Me._fmeAux_1.Controls.Add(Me.dtpFim)
		Me._fmeAux_1.Controls.Add(Me._lblAux_0)
		Me._fmeAux_1.Controls.Add(Me._lblAux_1)
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(135, -1)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(134, 87)
		Me._fmeAux_1.TabIndex = 11
		Me._fmeAux_1.TabStop = False
		Me._fmeAux_1.Text = "Período Importado"
		'
		'dtpIni
		'
		Me.dtpIni.Location = New System.Drawing.Point(32, 23)
		Me.dtpIni.Name = "dtpIni"
		Me.dtpIni.Size = New System.Drawing.Size(89, 21)
		Me.dtpIni.TabIndex = 12
		'
		'dtpFim
		'
		Me.dtpFim.Location = New System.Drawing.Point(32, 50)
		Me.dtpFim.Name = "dtpFim"
		Me.dtpFim.Size = New System.Drawing.Size(89, 21)
		Me.dtpFim.TabIndex = 13
		'
		'_lblAux_0
		'
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(9, 27)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(24, 13)
		Me._lblAux_0.TabIndex = 15
		Me._lblAux_0.Text = "De:"
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(9, 54)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(28, 13)
		Me._lblAux_1.TabIndex = 14
		Me._lblAux_1.Text = "Até:"
		'
		'cmdLocalizar
		'
		Me.cmdLocalizar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizar.Image = CType(resources.GetObject("cmdLocalizar.Image"), System.Drawing.Image)
		Me.cmdLocalizar.Location = New System.Drawing.Point(274, 13)
		Me.cmdLocalizar.Name = "cmdLocalizar"
		Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizar.Size = New System.Drawing.Size(73, 57)
		Me.cmdLocalizar.TabIndex = 6
		Me.cmdLocalizar.Text = "&Localizar"
		Me.cmdLocalizar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizar.UseVisualStyleBackColor = False
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
		Me.cmdFechar.Location = New System.Drawing.Point(1094, 14)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
		Me.cmdFechar.TabIndex = 5
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdSalvar
		'
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Image = CType(resources.GetObject("cmdSalvar.Image"), System.Drawing.Image)
		Me.cmdSalvar.Location = New System.Drawing.Point(347, 13)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(73, 57)
		Me.cmdSalvar.TabIndex = 4
		Me.cmdSalvar.Text = "&Salvar"
		Me.cmdSalvar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdSalvar.UseVisualStyleBackColor = False
		'
		'_fmeAux_0
		'
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.opbAtualizados)
		Me._fmeAux_0.Controls.Add(Me.opbNaoAtualizados)
		Me._fmeAux_0.Controls.Add(Me.opbTodos)
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(3, -1)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(123, 87)
		Me._fmeAux_0.TabIndex = 0
		Me._fmeAux_0.TabStop = False
		Me._fmeAux_0.Text = "Filtros"
		'
		'opbAtualizados
		'
		Me.opbAtualizados.BackColor = System.Drawing.SystemColors.Control
		Me.opbAtualizados.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbAtualizados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbAtualizados.Location = New System.Drawing.Point(6, 63)
		Me.opbAtualizados.Name = "opbAtualizados"
		Me.opbAtualizados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbAtualizados.Size = New System.Drawing.Size(97, 17)
		Me.opbAtualizados.TabIndex = 3
		Me.opbAtualizados.TabStop = True
		Me.opbAtualizados.Text = "Atualizados"
		Me.opbAtualizados.UseVisualStyleBackColor = False
		'
		'opbNaoAtualizados
		'
		Me.opbNaoAtualizados.BackColor = System.Drawing.SystemColors.Control
		Me.opbNaoAtualizados.Checked = True
		Me.opbNaoAtualizados.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbNaoAtualizados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbNaoAtualizados.Location = New System.Drawing.Point(6, 42)
		Me.opbNaoAtualizados.Name = "opbNaoAtualizados"
		Me.opbNaoAtualizados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbNaoAtualizados.Size = New System.Drawing.Size(97, 18)
		Me.opbNaoAtualizados.TabIndex = 2
		Me.opbNaoAtualizados.TabStop = True
		Me.opbNaoAtualizados.Text = "Não atualizados"
		Me.opbNaoAtualizados.UseVisualStyleBackColor = False
		'
		'opbTodos
		'
		Me.opbTodos.BackColor = System.Drawing.SystemColors.Control
		Me.opbTodos.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbTodos.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbTodos.Location = New System.Drawing.Point(6, 21)
		Me.opbTodos.Name = "opbTodos"
		Me.opbTodos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbTodos.Size = New System.Drawing.Size(97, 17)
		Me.opbTodos.TabIndex = 1
		Me.opbTodos.TabStop = True
		Me.opbTodos.Text = "Todos"
		Me.opbTodos.UseVisualStyleBackColor = False
		'
		'mfgDados
		'
		Me.mfgDados.Location = New System.Drawing.Point(3, 88)
		Me.mfgDados.Name = "mfgDados"
		Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgDados.Size = New System.Drawing.Size(1164, 445)
		Me.mfgDados.TabIndex = 7
		'
		'ProgressBar
		'
		Me.ProgressBar.Location = New System.Drawing.Point(3, 552)
		Me.ProgressBar.Maximum = 18
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(1122, 17)
		Me.ProgressBar.TabIndex = 8
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(3, 536)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(1164, 17)
		Me.lblInfo.TabIndex = 10
		'
		'lblPerc
		'
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(1124, 552)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 9
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'frmAtualizaLeituras
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(1172, 574)
		Me.ControlBox = False
		Me.Controls.Add(Me._fmeAux_1)
		Me.Controls.Add(Me.cmdLocalizar)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdSalvar)
		Me.Controls.Add(Me._fmeAux_0)
		Me.Controls.Add(Me.mfgDados)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.lblPerc)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAtualizaLeituras"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Atualiza Leituras"
		Me._fmeAux_1.ResumeLayout(False)
		Me._fmeAux_1.PerformLayout()
		Me._fmeAux_0.ResumeLayout(False)
		CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
