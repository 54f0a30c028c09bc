<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroExecutores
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
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents tMatricula As System.Windows.Forms.TextBox
	Public WithEvents tNome As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdSair As System.Windows.Forms.Button
	Public WithEvents cmdExcluir As System.Windows.Forms.Button
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents cmdEditar As System.Windows.Forms.Button
	Public WithEvents cmdNovo As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.tMatricula = New System.Windows.Forms.TextBox
		Me.tNome = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.cmdSair = New System.Windows.Forms.Button
		Me.cmdExcluir = New System.Windows.Forms.Button
		Me.cmdSalvar = New System.Windows.Forms.Button
		Me.cmdEditar = New System.Windows.Forms.Button
		Me.cmdNovo = New System.Windows.Forms.Button
		Me.lvwExecutores = New System.Windows.Forms.ListView
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.lvwExecutores)
		Me.Frame2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(8, 8)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(361, 193)
		Me.Frame2.TabIndex = 11
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Executores Cadastrados"
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.tMatricula)
		Me.Frame1.Controls.Add(Me.tNome)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 240)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(361, 81)
		Me.Frame1.TabIndex = 8
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Dados do Executor"
		Me.tMatricula.AcceptsReturn = True
		Me.tMatricula.BackColor = System.Drawing.SystemColors.Window
		Me.tMatricula.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.tMatricula.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tMatricula.Location = New System.Drawing.Point(72, 24)
		Me.tMatricula.MaxLength = 0
		Me.tMatricula.Name = "tMatricula"
		Me.tMatricula.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tMatricula.Size = New System.Drawing.Size(81, 21)
		Me.tMatricula.TabIndex = 6
		Me.tNome.AcceptsReturn = True
		Me.tNome.BackColor = System.Drawing.SystemColors.Window
		Me.tNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.tNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tNome.Location = New System.Drawing.Point(72, 48)
		Me.tNome.MaxLength = 0
		Me.tNome.Name = "tNome"
		Me.tNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tNome.Size = New System.Drawing.Size(273, 21)
		Me.tNome.TabIndex = 7
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(10, 28)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(63, 13)
		Me.Label1.TabIndex = 10
		Me.Label1.Text = "Matrícula:"
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(11, 51)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(42, 13)
		Me.Label2.TabIndex = 9
		Me.Label2.Text = "Nome:"
		Me.cmdSair.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSair.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdSair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSair.Location = New System.Drawing.Point(296, 208)
		Me.cmdSair.Name = "cmdSair"
		Me.cmdSair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSair.Size = New System.Drawing.Size(73, 25)
		Me.cmdSair.TabIndex = 5
		Me.cmdSair.Text = "Sair"
		Me.cmdSair.UseVisualStyleBackColor = False
		Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExcluir.Location = New System.Drawing.Point(224, 208)
		Me.cmdExcluir.Name = "cmdExcluir"
		Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExcluir.Size = New System.Drawing.Size(73, 25)
		Me.cmdExcluir.TabIndex = 4
		Me.cmdExcluir.Text = "Excluir"
		Me.cmdExcluir.UseVisualStyleBackColor = False
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Location = New System.Drawing.Point(152, 208)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
		Me.cmdSalvar.TabIndex = 3
		Me.cmdSalvar.Text = "Salvar"
		Me.cmdSalvar.UseVisualStyleBackColor = False
		Me.cmdEditar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEditar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEditar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEditar.Location = New System.Drawing.Point(80, 208)
		Me.cmdEditar.Name = "cmdEditar"
		Me.cmdEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEditar.Size = New System.Drawing.Size(73, 25)
		Me.cmdEditar.TabIndex = 2
		Me.cmdEditar.Text = "Editar"
		Me.cmdEditar.UseVisualStyleBackColor = False
		Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNovo.Location = New System.Drawing.Point(8, 208)
		Me.cmdNovo.Name = "cmdNovo"
		Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNovo.Size = New System.Drawing.Size(73, 25)
		Me.cmdNovo.TabIndex = 1
		Me.cmdNovo.Text = "Novo"
		Me.cmdNovo.UseVisualStyleBackColor = False
		Me.lvwExecutores.BackColor = System.Drawing.SystemColors.Window
		Me.lvwExecutores.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwExecutores.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwExecutores.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwExecutores.FullRowSelect = True
		Me.lvwExecutores.GridLines = True
		Me.lvwExecutores.HideSelection = False
		Me.lvwExecutores.Location = New System.Drawing.Point(4, 17)
		Me.lvwExecutores.Name = "lvwExecutores"
		Me.lvwExecutores.Size = New System.Drawing.Size(352, 164)
		Me.lvwExecutores.TabIndex = 4
		Me.lvwExecutores.UseCompatibleStateImageBehavior = False
		Me.lvwExecutores.View = System.Windows.Forms.View.Details
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdSair
		Me.ClientSize = New System.Drawing.Size(376, 329)
		Me.ControlBox = False
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.cmdSair)
		Me.Controls.Add(Me.cmdExcluir)
		Me.Controls.Add(Me.cmdSalvar)
		Me.Controls.Add(Me.cmdEditar)
		Me.Controls.Add(Me.cmdNovo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(154, 167)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(392, 368)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(392, 368)
		Me.Name = "frmCadastroExecutores"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Cadastro de Executores"
		Me.Frame2.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents lvwExecutores As System.Windows.Forms.ListView
#End Region 
End Class
