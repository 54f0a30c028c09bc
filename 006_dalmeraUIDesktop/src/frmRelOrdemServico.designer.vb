<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRelOrdemServico
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents chkCanceladas As System.Windows.Forms.CheckBox
	Public WithEvents chkFinalizadas As System.Windows.Forms.CheckBox
	Public WithEvents chkAbertas As System.Windows.Forms.CheckBox
	Public WithEvents opbConclusao As System.Windows.Forms.RadioButton
	Public WithEvents opbSolicitacao As System.Windows.Forms.RadioButton
	Public WithEvents _fmeAux_6 As System.Windows.Forms.GroupBox
	Public WithEvents cmdProcessar As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents dtpSolIni As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpSolFim As System.Windows.Forms.DateTimePicker
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelOrdemServico))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkCanceladas = New System.Windows.Forms.CheckBox()
		Me.chkFinalizadas = New System.Windows.Forms.CheckBox()
		Me.chkAbertas = New System.Windows.Forms.CheckBox()
		Me._fmeAux_6 = New System.Windows.Forms.GroupBox()
		Me.opbConclusao = New System.Windows.Forms.RadioButton()
		Me.opbSolicitacao = New System.Windows.Forms.RadioButton()
		Me.cmdProcessar = New System.Windows.Forms.Button()
		Me.cmdFechar = New System.Windows.Forms.Button()
		Me.cmdImprimir = New System.Windows.Forms.Button()
		Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid()
		Me.dtpSolIni = New System.Windows.Forms.DateTimePicker()
		Me.dtpSolFim = New System.Windows.Forms.DateTimePicker()
		Me.ProgressBar = New System.Windows.Forms.ProgressBar()
		Me._lblAux_0 = New System.Windows.Forms.Label()
		Me.lblInfo = New System.Windows.Forms.Label()
		Me.lblPerc = New System.Windows.Forms.Label()
		Me._lblAux_1 = New System.Windows.Forms.Label()
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me._fmeAux_6.SuspendLayout()
		CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'chkCanceladas
		'
		Me.chkCanceladas.BackColor = System.Drawing.SystemColors.Control
		Me.chkCanceladas.Checked = True
		Me.chkCanceladas.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkCanceladas.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCanceladas.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCanceladas.Location = New System.Drawing.Point(390, 27)
		Me.chkCanceladas.Name = "chkCanceladas"
		Me.chkCanceladas.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCanceladas.Size = New System.Drawing.Size(81, 15)
		Me.chkCanceladas.TabIndex = 16
		Me.chkCanceladas.Text = "Canceladas"
		Me.chkCanceladas.UseVisualStyleBackColor = False
		'
		'chkFinalizadas
		'
		Me.chkFinalizadas.BackColor = System.Drawing.SystemColors.Control
		Me.chkFinalizadas.Checked = True
		Me.chkFinalizadas.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkFinalizadas.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFinalizadas.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFinalizadas.Location = New System.Drawing.Point(390, 14)
		Me.chkFinalizadas.Name = "chkFinalizadas"
		Me.chkFinalizadas.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFinalizadas.Size = New System.Drawing.Size(85, 15)
		Me.chkFinalizadas.TabIndex = 15
		Me.chkFinalizadas.Text = "Finalizadas"
		Me.chkFinalizadas.UseVisualStyleBackColor = False
		'
		'chkAbertas
		'
		Me.chkAbertas.BackColor = System.Drawing.SystemColors.Control
		Me.chkAbertas.Checked = True
		Me.chkAbertas.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkAbertas.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAbertas.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAbertas.Location = New System.Drawing.Point(390, 1)
		Me.chkAbertas.Name = "chkAbertas"
		Me.chkAbertas.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAbertas.Size = New System.Drawing.Size(75, 15)
		Me.chkAbertas.TabIndex = 14
		Me.chkAbertas.Text = "Abertas"
		Me.chkAbertas.UseVisualStyleBackColor = False
		'
		'_fmeAux_6
		'
		Me._fmeAux_6.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_6.Controls.Add(Me.opbConclusao)
		Me._fmeAux_6.Controls.Add(Me.opbSolicitacao)
		Me._fmeAux_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_6, CType(6, Short))
		Me._fmeAux_6.Location = New System.Drawing.Point(6, 0)
		Me._fmeAux_6.Name = "_fmeAux_6"
		Me._fmeAux_6.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_6.Size = New System.Drawing.Size(150, 37)
		Me._fmeAux_6.TabIndex = 4
		Me._fmeAux_6.TabStop = False
		Me._fmeAux_6.Text = "Tipo"
		'
		'opbConclusao
		'
		Me.opbConclusao.BackColor = System.Drawing.SystemColors.Control
		Me.opbConclusao.Checked = True
		Me.opbConclusao.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbConclusao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbConclusao.Location = New System.Drawing.Point(77, 15)
		Me.opbConclusao.Name = "opbConclusao"
		Me.opbConclusao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbConclusao.Size = New System.Drawing.Size(76, 16)
		Me.opbConclusao.TabIndex = 6
		Me.opbConclusao.TabStop = True
		Me.opbConclusao.Text = "Conclusão"
		Me.opbConclusao.UseVisualStyleBackColor = False
		'
		'opbSolicitacao
		'
		Me.opbSolicitacao.BackColor = System.Drawing.SystemColors.Control
		Me.opbSolicitacao.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbSolicitacao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbSolicitacao.Location = New System.Drawing.Point(4, 15)
		Me.opbSolicitacao.Name = "opbSolicitacao"
		Me.opbSolicitacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbSolicitacao.Size = New System.Drawing.Size(77, 16)
		Me.opbSolicitacao.TabIndex = 5
		Me.opbSolicitacao.TabStop = True
		Me.opbSolicitacao.Text = "Solicitacao"
		Me.opbSolicitacao.UseVisualStyleBackColor = False
		'
		'cmdProcessar
		'
		Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProcessar.Location = New System.Drawing.Point(591, 7)
		Me.cmdProcessar.Name = "cmdProcessar"
		Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProcessar.Size = New System.Drawing.Size(73, 25)
		Me.cmdProcessar.TabIndex = 3
		Me.cmdProcessar.Text = "&Processar"
		Me.cmdProcessar.UseVisualStyleBackColor = False
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(664, 7)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 2
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdImprimir
		'
		Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImprimir.Location = New System.Drawing.Point(517, 7)
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
		Me.cmdImprimir.TabIndex = 0
		Me.cmdImprimir.Text = "&Imprimir"
		Me.cmdImprimir.UseVisualStyleBackColor = False
		'
		'mfgDados
		'
		Me.mfgDados.Location = New System.Drawing.Point(7, 42)
		Me.mfgDados.Name = "mfgDados"
		Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgDados.Size = New System.Drawing.Size(843, 322)
		Me.mfgDados.TabIndex = 1
		'
		'dtpSolIni
		'
		Me.dtpSolIni.Location = New System.Drawing.Point(184, 9)
		Me.dtpSolIni.Name = "dtpSolIni"
		Me.dtpSolIni.Size = New System.Drawing.Size(82, 21)
		Me.dtpSolIni.TabIndex = 7
		'
		'dtpSolFim
		'
		Me.dtpSolFim.Location = New System.Drawing.Point(302, 9)
		Me.dtpSolFim.Name = "dtpSolFim"
		Me.dtpSolFim.Size = New System.Drawing.Size(82, 21)
		Me.dtpSolFim.TabIndex = 8
		'
		'ProgressBar
		'
		Me.ProgressBar.Location = New System.Drawing.Point(7, 384)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(801, 17)
		Me.ProgressBar.TabIndex = 9
		'
		'_lblAux_0
		'
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(272, 13)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(24, 13)
		Me._lblAux_0.TabIndex = 13
		Me._lblAux_0.Text = "Até"
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(7, 368)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(843, 17)
		Me.lblInfo.TabIndex = 12
		'
		'lblPerc
		'
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(807, 384)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 11
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(158, 13)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(20, 13)
		Me._lblAux_1.TabIndex = 10
		Me._lblAux_1.Text = "De"
		'
		'frmRelOrdemServico
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdFechar
		Me.ClientSize = New System.Drawing.Size(860, 405)
		Me.ControlBox = False
		Me.Controls.Add(Me.chkCanceladas)
		Me.Controls.Add(Me.chkFinalizadas)
		Me.Controls.Add(Me.chkAbertas)
		Me.Controls.Add(Me._fmeAux_6)
		Me.Controls.Add(Me.cmdProcessar)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdImprimir)
		Me.Controls.Add(Me.mfgDados)
		Me.Controls.Add(Me.dtpSolIni)
		Me.Controls.Add(Me.dtpSolFim)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me._lblAux_0)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.lblPerc)
		Me.Controls.Add(Me._lblAux_1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRelOrdemServico"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Relatório das Ordens de Serviços"
		Me._fmeAux_6.ResumeLayout(False)
		CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
