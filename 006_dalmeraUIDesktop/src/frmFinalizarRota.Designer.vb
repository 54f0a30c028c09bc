<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFinalizarRota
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
	Public WithEvents opbPorRota As System.Windows.Forms.RadioButton
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents opbIndividual As System.Windows.Forms.RadioButton
	Public WithEvents cmbFechar As System.Windows.Forms.Button
	Public WithEvents cmbFinalizar As System.Windows.Forms.Button
	Public WithEvents lvwRotas As System.Windows.Forms.ListView
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container()
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.opbPorRota = New System.Windows.Forms.RadioButton
Me.txtZona = New System.Windows.Forms.TextBox
Me.txtLivro = New System.Windows.Forms.TextBox
Me.txtConta = New System.Windows.Forms.TextBox
Me.opbIndividual = New System.Windows.Forms.RadioButton
Me.cmbFechar = New System.Windows.Forms.Button
Me.cmbFinalizar = New System.Windows.Forms.Button
Me.lvwRotas = New System.Windows.Forms.ListView
Me._lblAux_2 = New System.Windows.Forms.Label
Me.lblInfo = New System.Windows.Forms.Label
Me.Label1 = New System.Windows.Forms.Label
Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
Me.gbEnviarEmail = New System.Windows.Forms.GroupBox
Me.chkMicrogeracao = New System.Windows.Forms.CheckBox
Me.chkEnviarFaturaEmail = New System.Windows.Forms.CheckBox
CType(Me.lblAux,System.ComponentModel.ISupportInitialize).BeginInit
Me.gbEnviarEmail.SuspendLayout
Me.SuspendLayout
Me.opbPorRota.BackColor = System.Drawing.SystemColors.Control
Me.opbPorRota.Checked = true
Me.opbPorRota.Cursor = System.Windows.Forms.Cursors.Default
Me.opbPorRota.ForeColor = System.Drawing.SystemColors.ControlText
Me.opbPorRota.Location = New System.Drawing.Point(11, 9)
Me.opbPorRota.Name = "opbPorRota"
Me.opbPorRota.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.opbPorRota.Size = New System.Drawing.Size(71, 28)
Me.opbPorRota.TabIndex = 0
Me.opbPorRota.TabStop = true
Me.opbPorRota.Text = "Por Rota"
Me.opbPorRota.UseVisualStyleBackColor = false
Me.txtZona.AcceptsReturn = true
Me.txtZona.BackColor = System.Drawing.SystemColors.Window
Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtZona.Enabled = false
Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtZona.Location = New System.Drawing.Point(63, 58)
Me.txtZona.MaxLength = 3
Me.txtZona.Name = "txtZona"
Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtZona.Size = New System.Drawing.Size(33, 21)
Me.txtZona.TabIndex = 3
Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
Me.txtLivro.AcceptsReturn = true
Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtLivro.Enabled = false
Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtLivro.Location = New System.Drawing.Point(102, 58)
Me.txtLivro.MaxLength = 2
Me.txtLivro.Name = "txtLivro"
Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtLivro.Size = New System.Drawing.Size(25, 21)
Me.txtLivro.TabIndex = 4
Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
Me.txtConta.AcceptsReturn = true
Me.txtConta.BackColor = System.Drawing.SystemColors.Window
Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtConta.Enabled = false
Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtConta.Location = New System.Drawing.Point(134, 58)
Me.txtConta.MaxLength = 6
Me.txtConta.Name = "txtConta"
Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtConta.Size = New System.Drawing.Size(49, 21)
Me.txtConta.TabIndex = 5
Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
Me.opbIndividual.BackColor = System.Drawing.SystemColors.Control
Me.opbIndividual.Cursor = System.Windows.Forms.Cursors.Default
Me.opbIndividual.ForeColor = System.Drawing.SystemColors.ControlText
Me.opbIndividual.Location = New System.Drawing.Point(123, 9)
Me.opbIndividual.Name = "opbIndividual"
Me.opbIndividual.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.opbIndividual.Size = New System.Drawing.Size(73, 28)
Me.opbIndividual.TabIndex = 1
Me.opbIndividual.Text = "Individual"
Me.opbIndividual.UseVisualStyleBackColor = false
Me.cmbFechar.BackColor = System.Drawing.SystemColors.Control
Me.cmbFechar.Cursor = System.Windows.Forms.Cursors.Default
Me.cmbFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
Me.cmbFechar.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmbFechar.Location = New System.Drawing.Point(126, 422)
Me.cmbFechar.Name = "cmbFechar"
Me.cmbFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmbFechar.Size = New System.Drawing.Size(73, 25)
Me.cmbFechar.TabIndex = 12
Me.cmbFechar.Text = "Fechar"
Me.cmbFechar.UseVisualStyleBackColor = false
Me.cmbFinalizar.BackColor = System.Drawing.SystemColors.Control
Me.cmbFinalizar.Cursor = System.Windows.Forms.Cursors.Default
Me.cmbFinalizar.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmbFinalizar.Location = New System.Drawing.Point(54, 422)
Me.cmbFinalizar.Name = "cmbFinalizar"
Me.cmbFinalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmbFinalizar.Size = New System.Drawing.Size(73, 25)
Me.cmbFinalizar.TabIndex = 11
Me.cmbFinalizar.Text = "Finalizar"
Me.cmbFinalizar.UseVisualStyleBackColor = false
Me.lvwRotas.BackColor = System.Drawing.SystemColors.Window
Me.lvwRotas.BorderStyle = System.Windows.Forms.BorderStyle.None
Me.lvwRotas.CheckBoxes = true
Me.lvwRotas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
Me.lvwRotas.ForeColor = System.Drawing.SystemColors.WindowText
Me.lvwRotas.FullRowSelect = true
Me.lvwRotas.GridLines = true
Me.lvwRotas.HideSelection = false
Me.lvwRotas.LabelWrap = false
Me.lvwRotas.Location = New System.Drawing.Point(10, 171)
Me.lvwRotas.Name = "lvwRotas"
Me.lvwRotas.Size = New System.Drawing.Size(233, 210)
Me.lvwRotas.TabIndex = 7
Me.lvwRotas.UseCompatibleStateImageBehavior = false
Me.lvwRotas.View = System.Windows.Forms.View.Details
Me._lblAux_2.AutoSize = true
Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_2, CType(2,Short))
Me._lblAux_2.Location = New System.Drawing.Point(63, 40)
Me._lblAux_2.Name = "_lblAux_2"
Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_2.Size = New System.Drawing.Size(106, 13)
Me._lblAux_2.TabIndex = 2
Me._lblAux_2.Text = "Zona, Livro e Conta:"
Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblInfo.Location = New System.Drawing.Point(10, 399)
Me.lblInfo.Name = "lblInfo"
Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblInfo.Size = New System.Drawing.Size(233, 20)
Me.lblInfo.TabIndex = 8
Me.Label1.AutoSize = true
Me.Label1.BackColor = System.Drawing.SystemColors.Control
Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label1.Location = New System.Drawing.Point(34, 152)
Me.Label1.Name = "Label1"
Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label1.Size = New System.Drawing.Size(176, 13)
Me.Label1.TabIndex = 6
Me.Label1.Text = "Selecione as rotas para finalização:"
'
'gbEnviarEmail
'
Me.gbEnviarEmail.BackColor = System.Drawing.SystemColors.Control
Me.gbEnviarEmail.Controls.Add(Me.chkMicrogeracao)
Me.gbEnviarEmail.Controls.Add(Me.chkEnviarFaturaEmail)
Me.gbEnviarEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
Me.gbEnviarEmail.ForeColor = System.Drawing.SystemColors.ControlText
Me.gbEnviarEmail.Location = New System.Drawing.Point(12, 82)
Me.gbEnviarEmail.Name = "gbEnviarEmail"
Me.gbEnviarEmail.Padding = New System.Windows.Forms.Padding(0)
Me.gbEnviarEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.gbEnviarEmail.Size = New System.Drawing.Size(234, 65)
Me.gbEnviarEmail.TabIndex = 57
Me.gbEnviarEmail.TabStop = false
Me.gbEnviarEmail.Text = "Parametros"
'
'chkMicrogeracao
'
Me.chkMicrogeracao.BackColor = System.Drawing.SystemColors.Control
Me.chkMicrogeracao.Cursor = System.Windows.Forms.Cursors.Default
Me.chkMicrogeracao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
Me.chkMicrogeracao.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkMicrogeracao.Location = New System.Drawing.Point(13, 17)
Me.chkMicrogeracao.Name = "chkMicrogeracao"
Me.chkMicrogeracao.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkMicrogeracao.Size = New System.Drawing.Size(185, 18)
Me.chkMicrogeracao.TabIndex = 59
Me.chkMicrogeracao.Text = "Microgeração e Vinculadas"
Me.chkMicrogeracao.UseVisualStyleBackColor = false
'
'chkEnviarFaturaEmail
'
Me.chkEnviarFaturaEmail.BackColor = System.Drawing.SystemColors.Control
Me.chkEnviarFaturaEmail.Cursor = System.Windows.Forms.Cursors.Default
Me.chkEnviarFaturaEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
Me.chkEnviarFaturaEmail.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkEnviarFaturaEmail.Location = New System.Drawing.Point(13, 41)
Me.chkEnviarFaturaEmail.Name = "chkEnviarFaturaEmail"
Me.chkEnviarFaturaEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkEnviarFaturaEmail.Size = New System.Drawing.Size(185, 18)
Me.chkEnviarFaturaEmail.TabIndex = 58
Me.chkEnviarFaturaEmail.Text = "Enviar Fatura por Email"
Me.chkEnviarFaturaEmail.UseVisualStyleBackColor = false
Me.chkEnviarFaturaEmail.Visible = false
'
'frmFinalizarRota
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.CancelButton = Me.cmbFechar
Me.ClientSize = New System.Drawing.Size(256, 453)
Me.ControlBox = false
Me.Controls.Add(Me.gbEnviarEmail)
Me.Controls.Add(Me.opbPorRota)
Me.Controls.Add(Me.txtZona)
Me.Controls.Add(Me.txtLivro)
Me.Controls.Add(Me.txtConta)
Me.Controls.Add(Me.opbIndividual)
Me.Controls.Add(Me.cmbFechar)
Me.Controls.Add(Me.cmbFinalizar)
Me.Controls.Add(Me.lvwRotas)
Me.Controls.Add(Me._lblAux_2)
Me.Controls.Add(Me.lblInfo)
Me.Controls.Add(Me.Label1)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
Me.KeyPreview = true
Me.Location = New System.Drawing.Point(3, 22)
Me.MaximizeBox = false
Me.MinimizeBox = false
Me.Name = "frmFinalizarRota"
Me.ShowInTaskbar = false
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "Finalizar Rota"
CType(Me.lblAux,System.ComponentModel.ISupportInitialize).EndInit
Me.gbEnviarEmail.ResumeLayout(false)
Me.ResumeLayout(false)
Me.PerformLayout

End Sub
	Public WithEvents gbEnviarEmail As System.Windows.Forms.GroupBox
	Public WithEvents chkEnviarFaturaEmail As System.Windows.Forms.CheckBox
	Public WithEvents chkMicrogeracao As System.Windows.Forms.CheckBox
#End Region
End Class
