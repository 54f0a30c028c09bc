<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroTributos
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
	Public WithEvents btFechar As System.Windows.Forms.Button
	Public WithEvents btSalvar As System.Windows.Forms.Button
	Public WithEvents btExcluir As System.Windows.Forms.Button
	Public WithEvents btEditar As System.Windows.Forms.Button
	Public WithEvents btNovo As System.Windows.Forms.Button
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents txtData As System.Windows.Forms.DateTimePicker
	Public WithEvents txtValor As System.Windows.Forms.TextBox
	Public WithEvents txtUnidade As System.Windows.Forms.TextBox
	Public WithEvents txtNome As System.Windows.Forms.TextBox
	Public WithEvents cmbTipo As System.Windows.Forms.ComboBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.btFechar = New System.Windows.Forms.Button()
		Me.btSalvar = New System.Windows.Forms.Button()
		Me.btExcluir = New System.Windows.Forms.Button()
		Me.btEditar = New System.Windows.Forms.Button()
		Me.btNovo = New System.Windows.Forms.Button()
		Me.Frame2 = New System.Windows.Forms.GroupBox()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.txtData = New System.Windows.Forms.DateTimePicker()
		Me.txtValor = New System.Windows.Forms.TextBox()
		Me.txtUnidade = New System.Windows.Forms.TextBox()
		Me.txtNome = New System.Windows.Forms.TextBox()
		Me.cmbTipo = New System.Windows.Forms.ComboBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.lvwTributos = New System.Windows.Forms.ListView()
		Me.Frame2.SuspendLayout
		Me.Frame1.SuspendLayout
		Me.SuspendLayout
		'
		'btFechar
		'
		Me.btFechar.BackColor = System.Drawing.SystemColors.Control
		Me.btFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btFechar.Location = New System.Drawing.Point(296, 280)
		Me.btFechar.Name = "btFechar"
		Me.btFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btFechar.Size = New System.Drawing.Size(73, 25)
		Me.btFechar.TabIndex = 4
		Me.btFechar.Text = "&Fechar"
		Me.btFechar.UseVisualStyleBackColor = false
		'
		'btSalvar
		'
		Me.btSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.btSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btSalvar.Location = New System.Drawing.Point(224, 280)
		Me.btSalvar.Name = "btSalvar"
		Me.btSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btSalvar.Size = New System.Drawing.Size(73, 25)
		Me.btSalvar.TabIndex = 3
		Me.btSalvar.Text = "&Salvar"
		Me.btSalvar.UseVisualStyleBackColor = false
		'
		'btExcluir
		'
		Me.btExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.btExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.btExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btExcluir.Location = New System.Drawing.Point(152, 280)
		Me.btExcluir.Name = "btExcluir"
		Me.btExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btExcluir.Size = New System.Drawing.Size(73, 25)
		Me.btExcluir.TabIndex = 2
		Me.btExcluir.Text = "E&xcluir"
		Me.btExcluir.UseVisualStyleBackColor = false
		'
		'btEditar
		'
		Me.btEditar.BackColor = System.Drawing.SystemColors.Control
		Me.btEditar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btEditar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btEditar.Location = New System.Drawing.Point(80, 280)
		Me.btEditar.Name = "btEditar"
		Me.btEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btEditar.Size = New System.Drawing.Size(73, 25)
		Me.btEditar.TabIndex = 1
		Me.btEditar.Text = "&Editar"
		Me.btEditar.UseVisualStyleBackColor = false
		'
		'btNovo
		'
		Me.btNovo.BackColor = System.Drawing.SystemColors.Control
		Me.btNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btNovo.Location = New System.Drawing.Point(8, 280)
		Me.btNovo.Name = "btNovo"
		Me.btNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btNovo.Size = New System.Drawing.Size(73, 25)
		Me.btNovo.TabIndex = 0
		Me.btNovo.Text = "&Novo"
		Me.btNovo.UseVisualStyleBackColor = false
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.lvwTributos)
		Me.Frame2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(8, 8)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(361, 265)
		Me.Frame2.TabIndex = 16
		Me.Frame2.TabStop = false
		Me.Frame2.Text = "Tributos Cadastrados"
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.txtData)
		Me.Frame1.Controls.Add(Me.txtValor)
		Me.Frame1.Controls.Add(Me.txtUnidade)
		Me.Frame1.Controls.Add(Me.txtNome)
		Me.Frame1.Controls.Add(Me.cmbTipo)
		Me.Frame1.Controls.Add(Me.Label5)
		Me.Frame1.Controls.Add(Me.Label4)
		Me.Frame1.Controls.Add(Me.Label3)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 312)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(361, 105)
		Me.Frame1.TabIndex = 10
		Me.Frame1.TabStop = false
		Me.Frame1.Text = "Dados do Tributo"
		'
		'txtData
		'
		Me.txtData.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.txtData.Location = New System.Drawing.Point(256, 24)
		Me.txtData.Name = "txtData"
		Me.txtData.Size = New System.Drawing.Size(89, 21)
		Me.txtData.TabIndex = 6
		'
		'txtValor
		'
		Me.txtValor.AcceptsReturn = true
		Me.txtValor.BackColor = System.Drawing.SystemColors.Window
		Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtValor.Location = New System.Drawing.Point(240, 72)
		Me.txtValor.MaxLength = 0
		Me.txtValor.Name = "txtValor"
		Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtValor.Size = New System.Drawing.Size(105, 21)
		Me.txtValor.TabIndex = 9
		Me.txtValor.Text = "0,00"
		Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtUnidade
		'
		Me.txtUnidade.AcceptsReturn = true
		Me.txtUnidade.BackColor = System.Drawing.SystemColors.Window
		Me.txtUnidade.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUnidade.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUnidade.Location = New System.Drawing.Point(72, 72)
		Me.txtUnidade.MaxLength = 0
		Me.txtUnidade.Name = "txtUnidade"
		Me.txtUnidade.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUnidade.Size = New System.Drawing.Size(105, 21)
		Me.txtUnidade.TabIndex = 8
		'
		'txtNome
		'
		Me.txtNome.AcceptsReturn = true
		Me.txtNome.BackColor = System.Drawing.SystemColors.Window
		Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNome.Location = New System.Drawing.Point(72, 48)
		Me.txtNome.MaxLength = 0
		Me.txtNome.Name = "txtNome"
		Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNome.Size = New System.Drawing.Size(273, 21)
		Me.txtNome.TabIndex = 7
		'
		'cmbTipo
		'
		Me.cmbTipo.BackColor = System.Drawing.SystemColors.Window
		Me.cmbTipo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbTipo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbTipo.Location = New System.Drawing.Point(72, 24)
		Me.cmbTipo.Name = "cmbTipo"
		Me.cmbTipo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbTipo.Size = New System.Drawing.Size(121, 21)
		Me.cmbTipo.TabIndex = 5
		'
		'Label5
		'
		Me.Label5.AutoSize = true
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(221, 27)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(37, 13)
		Me.Label5.TabIndex = 15
		Me.Label5.Text = "Data:"
		'
		'Label4
		'
		Me.Label4.AutoSize = true
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(203, 76)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(39, 13)
		Me.Label4.TabIndex = 14
		Me.Label4.Text = "Valor:"
		'
		'Label3
		'
		Me.Label3.AutoSize = true
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(9, 76)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(56, 13)
		Me.Label3.TabIndex = 13
		Me.Label3.Text = "Unidade:"
		'
		'Label2
		'
		Me.Label2.AutoSize = true
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(9, 52)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(65, 13)
		Me.Label2.TabIndex = 12
		Me.Label2.Text = "Descrição:"
		'
		'Label1
		'
		Me.Label1.AutoSize = true
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 28)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(34, 13)
		Me.Label1.TabIndex = 11
		Me.Label1.Text = "Tipo:"
		'
		'lvwTributos
		'
		Me.lvwTributos.BackColor = System.Drawing.SystemColors.Window
		Me.lvwTributos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwTributos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lvwTributos.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwTributos.FullRowSelect = true
		Me.lvwTributos.GridLines = true
		Me.lvwTributos.HideSelection = false
		Me.lvwTributos.Location = New System.Drawing.Point(8, 18)
		Me.lvwTributos.Name = "lvwTributos"
		Me.lvwTributos.Size = New System.Drawing.Size(346, 235)
		Me.lvwTributos.TabIndex = 12
		Me.lvwTributos.UseCompatibleStateImageBehavior = false
		Me.lvwTributos.View = System.Windows.Forms.View.Details
		'
		'frmCadastroTributos
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.btFechar
		Me.ClientSize = New System.Drawing.Size(377, 425)
		Me.ControlBox = false
		Me.Controls.Add(Me.btFechar)
		Me.Controls.Add(Me.btSalvar)
		Me.Controls.Add(Me.btExcluir)
		Me.Controls.Add(Me.btEditar)
		Me.Controls.Add(Me.btNovo)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = true
		Me.Location = New System.Drawing.Point(316, 133)
		Me.MaximizeBox = false
		Me.MaximumSize = New System.Drawing.Size(393, 464)
		Me.MinimizeBox = false
		Me.MinimumSize = New System.Drawing.Size(393, 464)
		Me.Name = "frmCadastroTributos"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Cadastro de Tributos"
		Me.Frame2.ResumeLayout(false)
		Me.Frame1.ResumeLayout(false)
		Me.Frame1.PerformLayout
		Me.ResumeLayout(false)
	End Sub
	Public WithEvents lvwTributos As System.Windows.Forms.ListView
#End Region 
End Class
