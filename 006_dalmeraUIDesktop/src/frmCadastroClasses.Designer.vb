Imports dalmera.ENTIDADE
Imports dalmera.BLL

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroClasses
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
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
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents cmdCancelar As System.Windows.Forms.Button
	Public WithEvents txtCodigo As System.Windows.Forms.TextBox
	Public WithEvents txtDescricao As System.Windows.Forms.TextBox
	Public WithEvents labelCodigo As System.Windows.Forms.Label
	Public WithEvents labelDescricao As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.Panel
	Public WithEvents frameDados1 As System.Windows.Forms.Panel
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents cmdExcluir As System.Windows.Forms.Button
	Public WithEvents cmdEditar As System.Windows.Forms.Button
	Public WithEvents cmdNovo As System.Windows.Forms.Button
	Public WithEvents cmdSair As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.frameDados1 = New System.Windows.Forms.Panel
		Me.Frame1 = New System.Windows.Forms.Panel
		Me.mskConta_Faturamento = New System.Windows.Forms.MaskedTextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.cmdSalvar = New System.Windows.Forms.Button
		Me.cmdCancelar = New System.Windows.Forms.Button
		Me.txtCodigo = New System.Windows.Forms.TextBox
		Me.txtDescricao = New System.Windows.Forms.TextBox
		Me.labelCodigo = New System.Windows.Forms.Label
		Me.labelDescricao = New System.Windows.Forms.Label
		Me.lvwClasses = New System.Windows.Forms.ListView
		Me.cmdExcluir = New System.Windows.Forms.Button
		Me.cmdEditar = New System.Windows.Forms.Button
		Me.cmdNovo = New System.Windows.Forms.Button
		Me.cmdSair = New System.Windows.Forms.Button
		Me.mskConta_Faturamento_parc = New System.Windows.Forms.MaskedTextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Frame2.SuspendLayout()
		Me.frameDados1.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.frameDados1)
		Me.Frame2.Controls.Add(Me.lvwClasses)
		Me.Frame2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(8, 8)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(441, 361)
		Me.Frame2.TabIndex = 4
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Classes Cadastradas"
		'
		'frameDados1
		'
		Me.frameDados1.BackColor = System.Drawing.Color.Black
		Me.frameDados1.Controls.Add(Me.Frame1)
		Me.frameDados1.Cursor = System.Windows.Forms.Cursors.Default
		Me.frameDados1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameDados1.Location = New System.Drawing.Point(32, 120)
		Me.frameDados1.Name = "frameDados1"
		Me.frameDados1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameDados1.Size = New System.Drawing.Size(377, 160)
		Me.frameDados1.TabIndex = 5
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.mskConta_Faturamento_parc)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Controls.Add(Me.mskConta_Faturamento)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Controls.Add(Me.cmdSalvar)
		Me.Frame1.Controls.Add(Me.cmdCancelar)
		Me.Frame1.Controls.Add(Me.txtCodigo)
		Me.Frame1.Controls.Add(Me.txtDescricao)
		Me.Frame1.Controls.Add(Me.labelCodigo)
		Me.Frame1.Controls.Add(Me.labelDescricao)
		Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(361, 141)
		Me.Frame1.TabIndex = 6
		'
		'mskConta_Faturamento
		'
		Me.mskConta_Faturamento.Location = New System.Drawing.Point(72, 60)
		Me.mskConta_Faturamento.Name = "mskConta_Faturamento"
		Me.mskConta_Faturamento.Size = New System.Drawing.Size(271, 21)
		Me.mskConta_Faturamento.TabIndex = 65
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(9, 63)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(43, 13)
		Me.Label1.TabIndex = 13
		Me.Label1.Text = "Conta:"
		'
		'cmdSalvar
		'
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Location = New System.Drawing.Point(280, 113)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(65, 25)
		Me.cmdSalvar.TabIndex = 9
		Me.cmdSalvar.Text = "Salvar"
		Me.cmdSalvar.UseVisualStyleBackColor = False
		'
		'cmdCancelar
		'
		Me.cmdCancelar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancelar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancelar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancelar.Location = New System.Drawing.Point(216, 113)
		Me.cmdCancelar.Name = "cmdCancelar"
		Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancelar.Size = New System.Drawing.Size(65, 25)
		Me.cmdCancelar.TabIndex = 10
		Me.cmdCancelar.Text = "Cancelar"
		Me.cmdCancelar.UseVisualStyleBackColor = False
		'
		'txtCodigo
		'
		Me.txtCodigo.AcceptsReturn = True
		Me.txtCodigo.BackColor = System.Drawing.Color.White
		Me.txtCodigo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCodigo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCodigo.Location = New System.Drawing.Point(72, 3)
		Me.txtCodigo.MaxLength = 0
		Me.txtCodigo.Name = "txtCodigo"
		Me.txtCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCodigo.Size = New System.Drawing.Size(97, 21)
		Me.txtCodigo.TabIndex = 8
		'
		'txtDescricao
		'
		Me.txtDescricao.AcceptsReturn = True
		Me.txtDescricao.BackColor = System.Drawing.SystemColors.Window
		Me.txtDescricao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDescricao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDescricao.Location = New System.Drawing.Point(72, 30)
		Me.txtDescricao.MaxLength = 0
		Me.txtDescricao.Name = "txtDescricao"
		Me.txtDescricao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDescricao.Size = New System.Drawing.Size(273, 21)
		Me.txtDescricao.TabIndex = 7
		'
		'labelCodigo
		'
		Me.labelCodigo.AutoSize = True
		Me.labelCodigo.BackColor = System.Drawing.SystemColors.Control
		Me.labelCodigo.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelCodigo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelCodigo.Location = New System.Drawing.Point(9, 6)
		Me.labelCodigo.Name = "labelCodigo"
		Me.labelCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelCodigo.Size = New System.Drawing.Size(48, 13)
		Me.labelCodigo.TabIndex = 12
		Me.labelCodigo.Text = "Código:"
		'
		'labelDescricao
		'
		Me.labelDescricao.AutoSize = True
		Me.labelDescricao.BackColor = System.Drawing.SystemColors.Control
		Me.labelDescricao.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelDescricao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelDescricao.Location = New System.Drawing.Point(8, 33)
		Me.labelDescricao.Name = "labelDescricao"
		Me.labelDescricao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelDescricao.Size = New System.Drawing.Size(65, 13)
		Me.labelDescricao.TabIndex = 11
		Me.labelDescricao.Text = "Descrição:"
		'
		'lvwClasses
		'
		Me.lvwClasses.BackColor = System.Drawing.SystemColors.Window
		Me.lvwClasses.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwClasses.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwClasses.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwClasses.FullRowSelect = True
		Me.lvwClasses.GridLines = True
		Me.lvwClasses.HideSelection = False
		Me.lvwClasses.Location = New System.Drawing.Point(4, 17)
		Me.lvwClasses.Name = "lvwClasses"
		Me.lvwClasses.Size = New System.Drawing.Size(433, 332)
		Me.lvwClasses.TabIndex = 8
		Me.lvwClasses.UseCompatibleStateImageBehavior = False
		Me.lvwClasses.View = System.Windows.Forms.View.Details
		'
		'cmdExcluir
		'
		Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExcluir.Location = New System.Drawing.Point(136, 376)
		Me.cmdExcluir.Name = "cmdExcluir"
		Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExcluir.Size = New System.Drawing.Size(65, 25)
		Me.cmdExcluir.TabIndex = 2
		Me.cmdExcluir.Text = "Excluir"
		Me.cmdExcluir.UseVisualStyleBackColor = False
		'
		'cmdEditar
		'
		Me.cmdEditar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEditar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEditar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEditar.Location = New System.Drawing.Point(72, 376)
		Me.cmdEditar.Name = "cmdEditar"
		Me.cmdEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEditar.Size = New System.Drawing.Size(65, 25)
		Me.cmdEditar.TabIndex = 1
		Me.cmdEditar.Text = "Editar"
		Me.cmdEditar.UseVisualStyleBackColor = False
		'
		'cmdNovo
		'
		Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNovo.Location = New System.Drawing.Point(8, 376)
		Me.cmdNovo.Name = "cmdNovo"
		Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNovo.Size = New System.Drawing.Size(65, 25)
		Me.cmdNovo.TabIndex = 0
		Me.cmdNovo.Text = "Novo"
		Me.cmdNovo.UseVisualStyleBackColor = False
		'
		'cmdSair
		'
		Me.cmdSair.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSair.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdSair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSair.Location = New System.Drawing.Point(384, 376)
		Me.cmdSair.Name = "cmdSair"
		Me.cmdSair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSair.Size = New System.Drawing.Size(65, 25)
		Me.cmdSair.TabIndex = 3
		Me.cmdSair.Text = "Fechar"
		Me.cmdSair.UseVisualStyleBackColor = False
		'
		'mskConta_Faturamento_parc
		'
		Me.mskConta_Faturamento_parc.Location = New System.Drawing.Point(99, 87)
		Me.mskConta_Faturamento_parc.Name = "mskConta_Faturamento_parc"
		Me.mskConta_Faturamento_parc.Size = New System.Drawing.Size(244, 21)
		Me.mskConta_Faturamento_parc.TabIndex = 67
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(11, 90)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(71, 13)
		Me.Label2.TabIndex = 66
		Me.Label2.Text = "Conta Parc:"
		'
		'frmCadastroClasses
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdSair
		Me.ClientSize = New System.Drawing.Size(457, 409)
		Me.ControlBox = False
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.cmdExcluir)
		Me.Controls.Add(Me.cmdEditar)
		Me.Controls.Add(Me.cmdNovo)
		Me.Controls.Add(Me.cmdSair)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(473, 448)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(473, 448)
		Me.Name = "frmCadastroClasses"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Cadastro de Classes"
		Me.Frame2.ResumeLayout(False)
		Me.frameDados1.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents lvwClasses As System.Windows.Forms.ListView
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mskConta_Faturamento As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskConta_Faturamento_parc As System.Windows.Forms.MaskedTextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
#End Region
End Class
