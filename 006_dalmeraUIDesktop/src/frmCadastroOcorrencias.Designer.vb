<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmCadastroOcorrencias
	Inherits System.Windows.Forms.Form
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
	Public WithEvents frameOcorrenciasCadastradas As System.Windows.Forms.GroupBox
	Public WithEvents chkMedia As System.Windows.Forms.CheckBox
	Public WithEvents txtDescricao As System.Windows.Forms.TextBox
	Public WithEvents txtCodigo As System.Windows.Forms.TextBox
	Public WithEvents labelContChar As System.Windows.Forms.Label
	Public WithEvents labelDescricao As System.Windows.Forms.Label
	Public WithEvents labelCodigo As System.Windows.Forms.Label
	Public WithEvents frameDadosOcorrencias As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.frameOcorrenciasCadastradas = New System.Windows.Forms.GroupBox()
		Me.lvwOcorrencias = New System.Windows.Forms.ListView()
		Me.frameDadosOcorrencias = New System.Windows.Forms.GroupBox()
		Me.chkMedia = New System.Windows.Forms.CheckBox()
		Me.txtDescricao = New System.Windows.Forms.TextBox()
		Me.txtCodigo = New System.Windows.Forms.TextBox()
		Me.labelContChar = New System.Windows.Forms.Label()
		Me.labelDescricao = New System.Windows.Forms.Label()
		Me.labelCodigo = New System.Windows.Forms.Label()
		Me.cmdSair = New System.Windows.Forms.Button()
		Me.cmdExcluir = New System.Windows.Forms.Button()
		Me.cmdSalvar = New System.Windows.Forms.Button()
		Me.cmdEditar = New System.Windows.Forms.Button()
		Me.cmdNovo = New System.Windows.Forms.Button()
		Me.frameOcorrenciasCadastradas.SuspendLayout()
		Me.frameDadosOcorrencias.SuspendLayout()
		Me.SuspendLayout()
		'
		'frameOcorrenciasCadastradas
		'
		Me.frameOcorrenciasCadastradas.BackColor = System.Drawing.SystemColors.Control
		Me.frameOcorrenciasCadastradas.Controls.Add(Me.lvwOcorrencias)
		Me.frameOcorrenciasCadastradas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frameOcorrenciasCadastradas.ForeColor = System.Drawing.Color.Black
		Me.frameOcorrenciasCadastradas.Location = New System.Drawing.Point(8, 8)
		Me.frameOcorrenciasCadastradas.Name = "frameOcorrenciasCadastradas"
		Me.frameOcorrenciasCadastradas.Padding = New System.Windows.Forms.Padding(0)
		Me.frameOcorrenciasCadastradas.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameOcorrenciasCadastradas.Size = New System.Drawing.Size(377, 200)
		Me.frameOcorrenciasCadastradas.TabIndex = 3
		Me.frameOcorrenciasCadastradas.TabStop = False
		Me.frameOcorrenciasCadastradas.Text = "Ocorrências Cadastradas"
		'
		'lvwOcorrencias
		'
		Me.lvwOcorrencias.BackColor = System.Drawing.SystemColors.Window
		Me.lvwOcorrencias.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwOcorrencias.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwOcorrencias.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwOcorrencias.FullRowSelect = True
		Me.lvwOcorrencias.GridLines = True
		Me.lvwOcorrencias.HideSelection = False
		Me.lvwOcorrencias.Location = New System.Drawing.Point(12, 18)
		Me.lvwOcorrencias.Name = "lvwOcorrencias"
		Me.lvwOcorrencias.Size = New System.Drawing.Size(357, 167)
		Me.lvwOcorrencias.TabIndex = 5
		Me.lvwOcorrencias.UseCompatibleStateImageBehavior = False
		Me.lvwOcorrencias.View = System.Windows.Forms.View.Details
		'
		'frameDadosOcorrencias
		'
		Me.frameDadosOcorrencias.BackColor = System.Drawing.SystemColors.Control
		Me.frameDadosOcorrencias.Controls.Add(Me.chkMedia)
		Me.frameDadosOcorrencias.Controls.Add(Me.txtDescricao)
		Me.frameDadosOcorrencias.Controls.Add(Me.txtCodigo)
		Me.frameDadosOcorrencias.Controls.Add(Me.labelContChar)
		Me.frameDadosOcorrencias.Controls.Add(Me.labelDescricao)
		Me.frameDadosOcorrencias.Controls.Add(Me.labelCodigo)
		Me.frameDadosOcorrencias.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frameDadosOcorrencias.ForeColor = System.Drawing.Color.Black
		Me.frameDadosOcorrencias.Location = New System.Drawing.Point(8, 248)
		Me.frameDadosOcorrencias.Name = "frameDadosOcorrencias"
		Me.frameDadosOcorrencias.Padding = New System.Windows.Forms.Padding(0)
		Me.frameDadosOcorrencias.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameDadosOcorrencias.Size = New System.Drawing.Size(377, 81)
		Me.frameDadosOcorrencias.TabIndex = 4
		Me.frameDadosOcorrencias.TabStop = False
		Me.frameDadosOcorrencias.Text = "Dados da Ocorrência"
		'
		'chkMedia
		'
		Me.chkMedia.BackColor = System.Drawing.SystemColors.Control
		Me.chkMedia.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMedia.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMedia.Location = New System.Drawing.Point(160, 27)
		Me.chkMedia.Name = "chkMedia"
		Me.chkMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMedia.Size = New System.Drawing.Size(65, 17)
		Me.chkMedia.TabIndex = 8
		Me.chkMedia.Text = "Média"
		Me.chkMedia.UseVisualStyleBackColor = False
		'
		'txtDescricao
		'
		Me.txtDescricao.AcceptsReturn = True
		Me.txtDescricao.BackColor = System.Drawing.SystemColors.Window
		Me.txtDescricao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDescricao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDescricao.Location = New System.Drawing.Point(72, 48)
		Me.txtDescricao.MaxLength = 25
		Me.txtDescricao.Name = "txtDescricao"
		Me.txtDescricao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDescricao.Size = New System.Drawing.Size(185, 24)
		Me.txtDescricao.TabIndex = 2
		'
		'txtCodigo
		'
		Me.txtCodigo.AcceptsReturn = True
		Me.txtCodigo.BackColor = System.Drawing.SystemColors.Window
		Me.txtCodigo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCodigo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCodigo.Location = New System.Drawing.Point(72, 24)
		Me.txtCodigo.MaxLength = 2
		Me.txtCodigo.Name = "txtCodigo"
		Me.txtCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCodigo.Size = New System.Drawing.Size(41, 24)
		Me.txtCodigo.TabIndex = 1
		'
		'labelContChar
		'
		Me.labelContChar.AutoSize = True
		Me.labelContChar.BackColor = System.Drawing.SystemColors.Control
		Me.labelContChar.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelContChar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelContChar.Location = New System.Drawing.Point(274, 51)
		Me.labelContChar.Name = "labelContChar"
		Me.labelContChar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelContChar.Size = New System.Drawing.Size(122, 17)
		Me.labelContChar.TabIndex = 7
		Me.labelContChar.Text = "0/25 caracteres."
		'
		'labelDescricao
		'
		Me.labelDescricao.AutoSize = True
		Me.labelDescricao.BackColor = System.Drawing.SystemColors.Control
		Me.labelDescricao.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelDescricao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelDescricao.Location = New System.Drawing.Point(9, 52)
		Me.labelDescricao.Name = "labelDescricao"
		Me.labelDescricao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelDescricao.Size = New System.Drawing.Size(78, 17)
		Me.labelDescricao.TabIndex = 6
		Me.labelDescricao.Text = "Descrição:"
		'
		'labelCodigo
		'
		Me.labelCodigo.AutoSize = True
		Me.labelCodigo.BackColor = System.Drawing.SystemColors.Control
		Me.labelCodigo.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelCodigo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelCodigo.Location = New System.Drawing.Point(9, 27)
		Me.labelCodigo.Name = "labelCodigo"
		Me.labelCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelCodigo.Size = New System.Drawing.Size(62, 17)
		Me.labelCodigo.TabIndex = 5
		Me.labelCodigo.Text = "Código:"
		'
		'cmdSair
		'
		Me.cmdSair.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSair.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdSair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSair.Location = New System.Drawing.Point(304, 214)
		Me.cmdSair.Name = "cmdSair"
		Me.cmdSair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSair.Size = New System.Drawing.Size(73, 25)
		Me.cmdSair.TabIndex = 14
		Me.cmdSair.Text = "Sair"
		Me.cmdSair.UseVisualStyleBackColor = False
		'
		'cmdExcluir
		'
		Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExcluir.Location = New System.Drawing.Point(232, 214)
		Me.cmdExcluir.Name = "cmdExcluir"
		Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExcluir.Size = New System.Drawing.Size(73, 25)
		Me.cmdExcluir.TabIndex = 15
		Me.cmdExcluir.Text = "Excluir"
		Me.cmdExcluir.UseVisualStyleBackColor = False
		'
		'cmdSalvar
		'
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Location = New System.Drawing.Point(160, 214)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
		Me.cmdSalvar.TabIndex = 16
		Me.cmdSalvar.Text = "Salvar"
		Me.cmdSalvar.UseVisualStyleBackColor = False
		'
		'cmdEditar
		'
		Me.cmdEditar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEditar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEditar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEditar.Location = New System.Drawing.Point(88, 214)
		Me.cmdEditar.Name = "cmdEditar"
		Me.cmdEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEditar.Size = New System.Drawing.Size(73, 25)
		Me.cmdEditar.TabIndex = 17
		Me.cmdEditar.Text = "Editar"
		Me.cmdEditar.UseVisualStyleBackColor = False
		'
		'cmdNovo
		'
		Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNovo.Location = New System.Drawing.Point(16, 214)
		Me.cmdNovo.Name = "cmdNovo"
		Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNovo.Size = New System.Drawing.Size(73, 25)
		Me.cmdNovo.TabIndex = 18
		Me.cmdNovo.Text = "Novo"
		Me.cmdNovo.UseVisualStyleBackColor = False
		'
		'frmCadastroOcorrencias
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(391, 329)
		Me.ControlBox = False
		Me.Controls.Add(Me.cmdSair)
		Me.Controls.Add(Me.cmdExcluir)
		Me.Controls.Add(Me.cmdSalvar)
		Me.Controls.Add(Me.cmdEditar)
		Me.Controls.Add(Me.cmdNovo)
		Me.Controls.Add(Me.frameDadosOcorrencias)
		Me.Controls.Add(Me.frameOcorrenciasCadastradas)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(409, 376)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(409, 376)
		Me.Name = "frmCadastroOcorrencias"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Cadastro de Ocorrências"
		Me.frameOcorrenciasCadastradas.ResumeLayout(False)
		Me.frameDadosOcorrencias.ResumeLayout(False)
		Me.frameDadosOcorrencias.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents cmdSair As System.Windows.Forms.Button
	Public WithEvents cmdExcluir As System.Windows.Forms.Button
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents cmdEditar As System.Windows.Forms.Button
	Public WithEvents cmdNovo As System.Windows.Forms.Button
	Public WithEvents lvwOcorrencias As System.Windows.Forms.ListView
#End Region 
End Class
