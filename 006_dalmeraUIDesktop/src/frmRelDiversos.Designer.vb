<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRelDiversos
	Inherits System.Windows.Forms.Form
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdExporta As System.Windows.Forms.Button
	Public WithEvents cmdImprime As System.Windows.Forms.Button
	Public WithEvents txtArq As System.Windows.Forms.TextBox
	Public WithEvents cmdProcura As System.Windows.Forms.Button
	Public WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
	Public WithEvents cmbOrdem As System.Windows.Forms.ComboBox
	Public WithEvents chkPagasApos As System.Windows.Forms.CheckBox
	Public WithEvents chkClasse As System.Windows.Forms.CheckBox
	Public WithEvents chkTrans As System.Windows.Forms.CheckBox
	Public WithEvents chkTotal As System.Windows.Forms.CheckBox
	Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
	Public WithEvents opbAberto As System.Windows.Forms.RadioButton
	Public WithEvents opbArrecadado As System.Windows.Forms.RadioButton
	Public WithEvents opbFaturado As System.Windows.Forms.RadioButton
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents cmbDiversos As System.Windows.Forms.ComboBox
	Public WithEvents cmdProcessar As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents dtpInicial As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpFinal As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public dialArqOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container()
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.cmdExporta = New System.Windows.Forms.Button()
Me.cmdImprime = New System.Windows.Forms.Button()
Me._fmeAux_3 = New System.Windows.Forms.GroupBox()
Me.txtArq = New System.Windows.Forms.TextBox()
Me.cmdProcura = New System.Windows.Forms.Button()
Me.cmbOrdem = New System.Windows.Forms.ComboBox()
Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
Me.chkPagasApos = New System.Windows.Forms.CheckBox()
Me.chkClasse = New System.Windows.Forms.CheckBox()
Me.chkTrans = New System.Windows.Forms.CheckBox()
Me.chkTotal = New System.Windows.Forms.CheckBox()
Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
Me.opbAberto = New System.Windows.Forms.RadioButton()
Me.opbArrecadado = New System.Windows.Forms.RadioButton()
Me.opbFaturado = New System.Windows.Forms.RadioButton()
Me.cmbDiversos = New System.Windows.Forms.ComboBox()
Me.cmdProcessar = New System.Windows.Forms.Button()
Me.cmdFechar = New System.Windows.Forms.Button()
Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
Me.dtpInicial = New System.Windows.Forms.DateTimePicker()
Me.dtpFinal = New System.Windows.Forms.DateTimePicker()
Me._lblAux_1 = New System.Windows.Forms.Label()
Me._lblAux_2 = New System.Windows.Forms.Label()
Me.ProgressBar = New System.Windows.Forms.ProgressBar()
Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog()
Me._lblAux_3 = New System.Windows.Forms.Label()
Me.lblPerc = New System.Windows.Forms.Label()
Me.lblInfo = New System.Windows.Forms.Label()
Me._lblAux_0 = New System.Windows.Forms.Label()
Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
Me._fmeAux_3.SuspendLayout()
Me._fmeAux_2.SuspendLayout()
Me._fmeAux_1.SuspendLayout()
Me._fmeAux_0.SuspendLayout()
CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'cmdExporta
'
Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdExporta.Location = New System.Drawing.Point(365, 207)
Me.cmdExporta.Name = "cmdExporta"
Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdExporta.Size = New System.Drawing.Size(73, 25)
Me.cmdExporta.TabIndex = 23
Me.cmdExporta.Text = "&Exporta CSV"
Me.cmdExporta.UseVisualStyleBackColor = False
'
'cmdImprime
'
Me.cmdImprime.BackColor = System.Drawing.SystemColors.Control
Me.cmdImprime.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdImprime.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdImprime.Location = New System.Drawing.Point(291, 207)
Me.cmdImprime.Name = "cmdImprime"
Me.cmdImprime.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdImprime.Size = New System.Drawing.Size(73, 25)
Me.cmdImprime.TabIndex = 22
Me.cmdImprime.Text = "Im&primir"
Me.cmdImprime.UseVisualStyleBackColor = False
'
'_fmeAux_3
'
Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
Me._fmeAux_3.Controls.Add(Me.txtArq)
Me._fmeAux_3.Controls.Add(Me.cmdProcura)
Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
Me._fmeAux_3.Location = New System.Drawing.Point(8, 147)
Me._fmeAux_3.Name = "_fmeAux_3"
Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._fmeAux_3.Size = New System.Drawing.Size(504, 57)
Me._fmeAux_3.TabIndex = 16
Me._fmeAux_3.TabStop = False
Me._fmeAux_3.Text = "Arquivo"
'
'txtArq
'
Me.txtArq.AcceptsReturn = True
Me.txtArq.BackColor = System.Drawing.SystemColors.Window
Me.txtArq.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtArq.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtArq.Location = New System.Drawing.Point(8, 24)
Me.txtArq.MaxLength = 0
Me.txtArq.Name = "txtArq"
Me.txtArq.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtArq.Size = New System.Drawing.Size(459, 21)
Me.txtArq.TabIndex = 17
Me.txtArq.TabStop = False
'
'cmdProcura
'
Me.cmdProcura.BackColor = System.Drawing.SystemColors.Control
Me.cmdProcura.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdProcura.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdProcura.Location = New System.Drawing.Point(471, 24)
Me.cmdProcura.Name = "cmdProcura"
Me.cmdProcura.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdProcura.Size = New System.Drawing.Size(25, 21)
Me.cmdProcura.TabIndex = 18
Me.cmdProcura.Text = "..."
Me.cmdProcura.UseVisualStyleBackColor = False
'
'cmbOrdem
'
Me.cmbOrdem.BackColor = System.Drawing.SystemColors.Window
Me.cmbOrdem.Cursor = System.Windows.Forms.Cursors.Default
Me.cmbOrdem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cmbOrdem.ForeColor = System.Drawing.SystemColors.WindowText
Me.cmbOrdem.Items.AddRange(New Object() {"Nome", "Identificação"})
Me.cmbOrdem.Location = New System.Drawing.Point(49, 209)
Me.cmbOrdem.Name = "cmbOrdem"
Me.cmbOrdem.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmbOrdem.Size = New System.Drawing.Size(73, 21)
Me.cmbOrdem.TabIndex = 20
'
'_fmeAux_2
'
Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
Me._fmeAux_2.Controls.Add(Me.chkPagasApos)
Me._fmeAux_2.Controls.Add(Me.chkClasse)
Me._fmeAux_2.Controls.Add(Me.chkTrans)
Me._fmeAux_2.Controls.Add(Me.chkTotal)
Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
Me._fmeAux_2.Location = New System.Drawing.Point(287, 45)
Me._fmeAux_2.Name = "_fmeAux_2"
Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._fmeAux_2.Size = New System.Drawing.Size(225, 97)
Me._fmeAux_2.TabIndex = 11
Me._fmeAux_2.TabStop = False
Me._fmeAux_2.Text = "Opções"
'
'chkPagasApos
'
Me.chkPagasApos.BackColor = System.Drawing.SystemColors.Control
Me.chkPagasApos.Cursor = System.Windows.Forms.Cursors.Default
Me.chkPagasApos.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkPagasApos.Location = New System.Drawing.Point(8, 71)
Me.chkPagasApos.Name = "chkPagasApos"
Me.chkPagasApos.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkPagasApos.Size = New System.Drawing.Size(211, 16)
Me.chkPagasApos.TabIndex = 15
Me.chkPagasApos.Text = "Não considerar pagas após período."
Me.chkPagasApos.UseVisualStyleBackColor = False
'
'chkClasse
'
Me.chkClasse.BackColor = System.Drawing.SystemColors.Control
Me.chkClasse.Cursor = System.Windows.Forms.Cursors.Default
Me.chkClasse.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkClasse.Location = New System.Drawing.Point(8, 53)
Me.chkClasse.Name = "chkClasse"
Me.chkClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkClasse.Size = New System.Drawing.Size(158, 16)
Me.chkClasse.TabIndex = 14
Me.chkClasse.Text = "Por Classe"
Me.chkClasse.UseVisualStyleBackColor = False
'
'chkTrans
'
Me.chkTrans.BackColor = System.Drawing.SystemColors.Control
Me.chkTrans.Cursor = System.Windows.Forms.Cursors.Default
Me.chkTrans.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkTrans.Location = New System.Drawing.Point(8, 35)
Me.chkTrans.Name = "chkTrans"
Me.chkTrans.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkTrans.Size = New System.Drawing.Size(138, 15)
Me.chkTrans.TabIndex = 13
Me.chkTrans.Text = "Notas em Faturamento"
Me.chkTrans.UseVisualStyleBackColor = False
'
'chkTotal
'
Me.chkTotal.BackColor = System.Drawing.SystemColors.Control
Me.chkTotal.Cursor = System.Windows.Forms.Cursors.Default
Me.chkTotal.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkTotal.Location = New System.Drawing.Point(8, 18)
Me.chkTotal.Name = "chkTotal"
Me.chkTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkTotal.Size = New System.Drawing.Size(129, 15)
Me.chkTotal.TabIndex = 12
Me.chkTotal.Text = "Somente Total"
Me.chkTotal.UseVisualStyleBackColor = False
'
'_fmeAux_1
'
Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
Me._fmeAux_1.Controls.Add(Me.opbAberto)
Me._fmeAux_1.Controls.Add(Me.opbArrecadado)
Me._fmeAux_1.Controls.Add(Me.opbFaturado)
Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
Me._fmeAux_1.Location = New System.Drawing.Point(168, 45)
Me._fmeAux_1.Name = "_fmeAux_1"
Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._fmeAux_1.Size = New System.Drawing.Size(113, 97)
Me._fmeAux_1.TabIndex = 7
Me._fmeAux_1.TabStop = False
Me._fmeAux_1.Text = "Tipo"
'
'opbAberto
'
Me.opbAberto.BackColor = System.Drawing.SystemColors.Control
Me.opbAberto.Cursor = System.Windows.Forms.Cursors.Default
Me.opbAberto.ForeColor = System.Drawing.SystemColors.ControlText
Me.opbAberto.Location = New System.Drawing.Point(20, 72)
Me.opbAberto.Name = "opbAberto"
Me.opbAberto.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.opbAberto.Size = New System.Drawing.Size(85, 16)
Me.opbAberto.TabIndex = 10
Me.opbAberto.TabStop = True
Me.opbAberto.Text = "Em Aberto"
Me.opbAberto.UseVisualStyleBackColor = False
'
'opbArrecadado
'
Me.opbArrecadado.BackColor = System.Drawing.SystemColors.Control
Me.opbArrecadado.Cursor = System.Windows.Forms.Cursors.Default
Me.opbArrecadado.ForeColor = System.Drawing.SystemColors.ControlText
Me.opbArrecadado.Location = New System.Drawing.Point(20, 46)
Me.opbArrecadado.Name = "opbArrecadado"
Me.opbArrecadado.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.opbArrecadado.Size = New System.Drawing.Size(85, 16)
Me.opbArrecadado.TabIndex = 9
Me.opbArrecadado.TabStop = True
Me.opbArrecadado.Text = "Arrecadado"
Me.opbArrecadado.UseVisualStyleBackColor = False
'
'opbFaturado
'
Me.opbFaturado.BackColor = System.Drawing.SystemColors.Control
Me.opbFaturado.Checked = True
Me.opbFaturado.Cursor = System.Windows.Forms.Cursors.Default
Me.opbFaturado.ForeColor = System.Drawing.SystemColors.ControlText
Me.opbFaturado.Location = New System.Drawing.Point(20, 20)
Me.opbFaturado.Name = "opbFaturado"
Me.opbFaturado.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.opbFaturado.Size = New System.Drawing.Size(85, 16)
Me.opbFaturado.TabIndex = 8
Me.opbFaturado.TabStop = True
Me.opbFaturado.Text = "Faturado"
Me.opbFaturado.UseVisualStyleBackColor = False
'
'cmbDiversos
'
Me.cmbDiversos.BackColor = System.Drawing.SystemColors.Window
Me.cmbDiversos.Cursor = System.Windows.Forms.Cursors.Default
Me.cmbDiversos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cmbDiversos.ForeColor = System.Drawing.SystemColors.WindowText
Me.cmbDiversos.Location = New System.Drawing.Point(8, 18)
Me.cmbDiversos.Name = "cmbDiversos"
Me.cmbDiversos.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmbDiversos.Size = New System.Drawing.Size(504, 21)
Me.cmbDiversos.TabIndex = 1
'
'cmdProcessar
'
Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdProcessar.Location = New System.Drawing.Point(217, 207)
Me.cmdProcessar.Name = "cmdProcessar"
Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdProcessar.Size = New System.Drawing.Size(73, 25)
Me.cmdProcessar.TabIndex = 21
Me.cmdProcessar.Text = "P&rocessar"
Me.cmdProcessar.UseVisualStyleBackColor = False
'
'cmdFechar
'
Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdFechar.Location = New System.Drawing.Point(439, 207)
Me.cmdFechar.Name = "cmdFechar"
Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
Me.cmdFechar.TabIndex = 24
Me.cmdFechar.Text = "&Fechar"
Me.cmdFechar.UseVisualStyleBackColor = False
'
'_fmeAux_0
'
Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
Me._fmeAux_0.Controls.Add(Me.dtpInicial)
Me._fmeAux_0.Controls.Add(Me.dtpFinal)
Me._fmeAux_0.Controls.Add(Me._lblAux_1)
Me._fmeAux_0.Controls.Add(Me._lblAux_2)
Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
Me._fmeAux_0.Location = New System.Drawing.Point(8, 45)
Me._fmeAux_0.Name = "_fmeAux_0"
Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._fmeAux_0.Size = New System.Drawing.Size(153, 97)
Me._fmeAux_0.TabIndex = 2
Me._fmeAux_0.TabStop = False
Me._fmeAux_0.Text = "Período"
'
'dtpInicial
'
Me.dtpInicial.Location = New System.Drawing.Point(48, 24)
Me.dtpInicial.Name = "dtpInicial"
Me.dtpInicial.Size = New System.Drawing.Size(89, 21)
Me.dtpInicial.TabIndex = 4
'
'dtpFinal
'
Me.dtpFinal.Location = New System.Drawing.Point(48, 56)
Me.dtpFinal.Name = "dtpFinal"
Me.dtpFinal.Size = New System.Drawing.Size(89, 21)
Me.dtpFinal.TabIndex = 6
'
'_lblAux_1
'
Me._lblAux_1.AutoSize = True
Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
Me._lblAux_1.Location = New System.Drawing.Point(16, 28)
Me._lblAux_1.Name = "_lblAux_1"
Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_1.Size = New System.Drawing.Size(38, 13)
Me._lblAux_1.TabIndex = 3
Me._lblAux_1.Text = "Inicial:"
'
'_lblAux_2
'
Me._lblAux_2.AutoSize = True
Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
Me._lblAux_2.Location = New System.Drawing.Point(16, 60)
Me._lblAux_2.Name = "_lblAux_2"
Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_2.Size = New System.Drawing.Size(33, 13)
Me._lblAux_2.TabIndex = 5
Me._lblAux_2.Text = "Final:"
'
'ProgressBar
'
Me.ProgressBar.Location = New System.Drawing.Point(6, 252)
Me.ProgressBar.Name = "ProgressBar"
Me.ProgressBar.Size = New System.Drawing.Size(463, 17)
Me.ProgressBar.TabIndex = 26
'
'_lblAux_3
'
Me._lblAux_3.AutoSize = True
Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
Me._lblAux_3.Location = New System.Drawing.Point(8, 213)
Me._lblAux_3.Name = "_lblAux_3"
Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_3.Size = New System.Drawing.Size(43, 13)
Me._lblAux_3.TabIndex = 19
Me._lblAux_3.Text = "Ordem:"
'
'lblPerc
'
Me.lblPerc.BackColor = System.Drawing.Color.Transparent
Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblPerc.Location = New System.Drawing.Point(469, 252)
Me.lblPerc.Name = "lblPerc"
Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblPerc.Size = New System.Drawing.Size(43, 17)
Me.lblPerc.TabIndex = 27
Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblInfo
'
Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblInfo.Location = New System.Drawing.Point(6, 236)
Me.lblInfo.Name = "lblInfo"
Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblInfo.Size = New System.Drawing.Size(506, 17)
Me.lblInfo.TabIndex = 25
'
'_lblAux_0
'
Me._lblAux_0.AutoSize = True
Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
Me._lblAux_0.Location = New System.Drawing.Point(8, 4)
Me._lblAux_0.Name = "_lblAux_0"
Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_0.Size = New System.Drawing.Size(52, 13)
Me._lblAux_0.TabIndex = 0
Me._lblAux_0.Text = "Diversos:"
'
'frmRelDiversos
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.CancelButton = Me.cmdFechar
Me.ClientSize = New System.Drawing.Size(518, 276)
Me.ControlBox = False
Me.Controls.Add(Me.cmdExporta)
Me.Controls.Add(Me.cmdImprime)
Me.Controls.Add(Me._fmeAux_3)
Me.Controls.Add(Me.cmbOrdem)
Me.Controls.Add(Me._fmeAux_2)
Me.Controls.Add(Me._fmeAux_1)
Me.Controls.Add(Me.cmbDiversos)
Me.Controls.Add(Me.cmdProcessar)
Me.Controls.Add(Me.cmdFechar)
Me.Controls.Add(Me._fmeAux_0)
Me.Controls.Add(Me.ProgressBar)
Me.Controls.Add(Me._lblAux_3)
Me.Controls.Add(Me.lblPerc)
Me.Controls.Add(Me.lblInfo)
Me.Controls.Add(Me._lblAux_0)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
Me.KeyPreview = True
Me.Location = New System.Drawing.Point(3, 29)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmRelDiversos"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "Relatório de Diversos"
Me._fmeAux_3.ResumeLayout(False)
Me._fmeAux_3.PerformLayout()
Me._fmeAux_2.ResumeLayout(False)
Me._fmeAux_1.ResumeLayout(False)
Me._fmeAux_0.ResumeLayout(False)
Me._fmeAux_0.PerformLayout()
CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
End Class
