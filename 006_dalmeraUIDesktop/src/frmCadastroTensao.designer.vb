<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroTensao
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
	Public WithEvents fmePesquisa As System.Windows.Forms.GroupBox
	Public WithEvents txtValor As System.Windows.Forms.TextBox
	Public WithEvents txtSigla As System.Windows.Forms.TextBox
	Public WithEvents txtDescricao As System.Windows.Forms.TextBox
	Public WithEvents txtId As System.Windows.Forms.TextBox
	Public WithEvents _lblAux_5 As System.Windows.Forms.Label
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents fmeCadastro As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
Me.fmePesquisa = New System.Windows.Forms.GroupBox
Me.lvwTensoes = New System.Windows.Forms.ListView
Me.fmeCadastro = New System.Windows.Forms.GroupBox
Me.txtValor = New System.Windows.Forms.TextBox
Me.txtSigla = New System.Windows.Forms.TextBox
Me.txtDescricao = New System.Windows.Forms.TextBox
Me.txtId = New System.Windows.Forms.TextBox
Me._lblAux_5 = New System.Windows.Forms.Label
Me._lblAux_4 = New System.Windows.Forms.Label
Me._lblAux_3 = New System.Windows.Forms.Label
Me._lblAux_0 = New System.Windows.Forms.Label
Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
Me.cmdSair = New System.Windows.Forms.Button
Me.cmdExcluir = New System.Windows.Forms.Button
Me.cmdSalvar = New System.Windows.Forms.Button
Me.cmdNovo = New System.Windows.Forms.Button
Me.fmePesquisa.SuspendLayout()
Me.fmeCadastro.SuspendLayout()
CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
Me.fmePesquisa.BackColor = System.Drawing.SystemColors.Control
Me.fmePesquisa.Controls.Add(Me.lvwTensoes)
Me.fmePesquisa.ForeColor = System.Drawing.SystemColors.ControlText
Me.fmePesquisa.Location = New System.Drawing.Point(4, 4)
Me.fmePesquisa.Name = "fmePesquisa"
Me.fmePesquisa.Padding = New System.Windows.Forms.Padding(0)
Me.fmePesquisa.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.fmePesquisa.Size = New System.Drawing.Size(439, 163)
Me.fmePesquisa.TabIndex = 15
Me.fmePesquisa.TabStop = False
Me.lvwTensoes.BackColor = System.Drawing.SystemColors.Window
Me.lvwTensoes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.lvwTensoes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lvwTensoes.ForeColor = System.Drawing.SystemColors.WindowText
Me.lvwTensoes.FullRowSelect = True
Me.lvwTensoes.GridLines = True
Me.lvwTensoes.HideSelection = False
Me.lvwTensoes.Location = New System.Drawing.Point(3, 14)
Me.lvwTensoes.Name = "lvwTensoes"
Me.lvwTensoes.Size = New System.Drawing.Size(433, 140)
Me.lvwTensoes.TabIndex = 6
Me.lvwTensoes.UseCompatibleStateImageBehavior = False
Me.lvwTensoes.View = System.Windows.Forms.View.Details
Me.fmeCadastro.BackColor = System.Drawing.SystemColors.Control
Me.fmeCadastro.Controls.Add(Me.txtValor)
Me.fmeCadastro.Controls.Add(Me.txtSigla)
Me.fmeCadastro.Controls.Add(Me.txtDescricao)
Me.fmeCadastro.Controls.Add(Me.txtId)
Me.fmeCadastro.Controls.Add(Me._lblAux_5)
Me.fmeCadastro.Controls.Add(Me._lblAux_4)
Me.fmeCadastro.Controls.Add(Me._lblAux_3)
Me.fmeCadastro.Controls.Add(Me._lblAux_0)
Me.fmeCadastro.ForeColor = System.Drawing.SystemColors.ControlText
Me.fmeCadastro.Location = New System.Drawing.Point(2, 54)
Me.fmeCadastro.Name = "fmeCadastro"
Me.fmeCadastro.Padding = New System.Windows.Forms.Padding(0)
Me.fmeCadastro.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.fmeCadastro.Size = New System.Drawing.Size(439, 104)
Me.fmeCadastro.TabIndex = 6
Me.fmeCadastro.TabStop = False
Me.txtValor.AcceptsReturn = True
Me.txtValor.BackColor = System.Drawing.SystemColors.Window
Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtValor.Location = New System.Drawing.Point(352, 70)
Me.txtValor.MaxLength = 11
Me.txtValor.Name = "txtValor"
Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtValor.Size = New System.Drawing.Size(80, 21)
Me.txtValor.TabIndex = 14
Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
Me.txtSigla.AcceptsReturn = True
Me.txtSigla.BackColor = System.Drawing.SystemColors.Window
Me.txtSigla.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtSigla.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtSigla.Location = New System.Drawing.Point(61, 70)
Me.txtSigla.MaxLength = 1
Me.txtSigla.Name = "txtSigla"
Me.txtSigla.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtSigla.Size = New System.Drawing.Size(28, 21)
Me.txtSigla.TabIndex = 12
Me.txtSigla.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
Me.txtDescricao.AcceptsReturn = True
Me.txtDescricao.BackColor = System.Drawing.SystemColors.Window
Me.txtDescricao.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtDescricao.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtDescricao.Location = New System.Drawing.Point(61, 41)
Me.txtDescricao.MaxLength = 100
Me.txtDescricao.Name = "txtDescricao"
Me.txtDescricao.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtDescricao.Size = New System.Drawing.Size(371, 21)
Me.txtDescricao.TabIndex = 10
Me.txtId.AcceptsReturn = True
Me.txtId.BackColor = System.Drawing.SystemColors.Control
Me.txtId.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtId.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtId.Location = New System.Drawing.Point(61, 12)
Me.txtId.MaxLength = 11
Me.txtId.Name = "txtId"
Me.txtId.ReadOnly = True
Me.txtId.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtId.Size = New System.Drawing.Size(93, 21)
Me.txtId.TabIndex = 8
Me.txtId.TabStop = False
Me.txtId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
Me._lblAux_5.Location = New System.Drawing.Point(304, 73)
Me._lblAux_5.Name = "_lblAux_5"
Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_5.Size = New System.Drawing.Size(43, 14)
Me._lblAux_5.TabIndex = 13
Me._lblAux_5.Text = "Valor:"
Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
Me._lblAux_4.Location = New System.Drawing.Point(3, 74)
Me._lblAux_4.Name = "_lblAux_4"
Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_4.Size = New System.Drawing.Size(52, 14)
Me._lblAux_4.TabIndex = 11
Me._lblAux_4.Text = "Sigla:"
Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
Me._lblAux_3.Location = New System.Drawing.Point(3, 45)
Me._lblAux_3.Name = "_lblAux_3"
Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_3.Size = New System.Drawing.Size(71, 14)
Me._lblAux_3.TabIndex = 9
Me._lblAux_3.Text = "Descrição:"
Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
Me._lblAux_0.Location = New System.Drawing.Point(3, 16)
Me._lblAux_0.Name = "_lblAux_0"
Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_0.Size = New System.Drawing.Size(52, 14)
Me._lblAux_0.TabIndex = 7
Me._lblAux_0.Text = "Código:"
Me.cmdSair.BackColor = System.Drawing.SystemColors.Control
Me.cmdSair.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
Me.cmdSair.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSair.Location = New System.Drawing.Point(294, 4)
Me.cmdSair.Name = "cmdSair"
Me.cmdSair.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSair.Size = New System.Drawing.Size(73, 25)
Me.cmdSair.TabIndex = 19
Me.cmdSair.Text = "Sair"
Me.cmdSair.UseVisualStyleBackColor = False
Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdExcluir.Location = New System.Drawing.Point(222, 4)
Me.cmdExcluir.Name = "cmdExcluir"
Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdExcluir.Size = New System.Drawing.Size(73, 25)
Me.cmdExcluir.TabIndex = 20
Me.cmdExcluir.Text = "Excluir"
Me.cmdExcluir.UseVisualStyleBackColor = False
Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSalvar.Location = New System.Drawing.Point(150, 4)
Me.cmdSalvar.Name = "cmdSalvar"
Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
Me.cmdSalvar.TabIndex = 21
Me.cmdSalvar.Text = "Salvar"
Me.cmdSalvar.UseVisualStyleBackColor = False
Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdNovo.Location = New System.Drawing.Point(78, 4)
Me.cmdNovo.Name = "cmdNovo"
Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdNovo.Size = New System.Drawing.Size(73, 25)
Me.cmdNovo.TabIndex = 23
Me.cmdNovo.Text = "Novo"
Me.cmdNovo.UseVisualStyleBackColor = False
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(448, 211)
Me.ControlBox = False
Me.Controls.Add(Me.fmePesquisa)
Me.Controls.Add(Me.fmeCadastro)
Me.Controls.Add(Me.cmdSair)
Me.Controls.Add(Me.cmdExcluir)
Me.Controls.Add(Me.cmdSalvar)
Me.Controls.Add(Me.cmdNovo)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
Me.KeyPreview = True
Me.Location = New System.Drawing.Point(3, 22)
Me.MaximizeBox = False
Me.MaximumSize = New System.Drawing.Size(464, 300)
Me.MinimizeBox = False
Me.MinimumSize = New System.Drawing.Size(464, 209)
Me.Name = "frmCadastroTensao"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "Cadastro de Tensão"
Me.fmePesquisa.ResumeLayout(False)
Me.fmeCadastro.ResumeLayout(False)
Me.fmeCadastro.PerformLayout()
CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)

End Sub
	Public WithEvents lvwTensoes As System.Windows.Forms.ListView
	Public WithEvents cmdSair As System.Windows.Forms.Button
	Public WithEvents cmdExcluir As System.Windows.Forms.Button
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents cmdNovo As System.Windows.Forms.Button
#End Region 
End Class
