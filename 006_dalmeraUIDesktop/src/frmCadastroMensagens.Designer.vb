<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCadastroMensagens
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
	Public WithEvents btFechar As System.Windows.Forms.Button
	Public WithEvents btSalvar As System.Windows.Forms.Button
	Public WithEvents btExcluir As System.Windows.Forms.Button
	Public WithEvents btEditar As System.Windows.Forms.Button
	Public WithEvents btNovo As System.Windows.Forms.Button
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents txtMes As System.Windows.Forms.TextBox
	Public WithEvents txtDescricao As System.Windows.Forms.TextBox
	Public WithEvents txtTitulo As System.Windows.Forms.TextBox
	Public WithEvents txtDia As System.Windows.Forms.TextBox
	Public WithEvents txtId As System.Windows.Forms.TextBox
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btFechar = New System.Windows.Forms.Button()
        Me.btSalvar = New System.Windows.Forms.Button()
        Me.btExcluir = New System.Windows.Forms.Button()
        Me.btEditar = New System.Windows.Forms.Button()
        Me.btNovo = New System.Windows.Forms.Button()
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.lvwMensagens = New System.Windows.Forms.ListView()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtMesano = New System.Windows.Forms.DateTimePicker()
        Me.txtMes = New System.Windows.Forms.TextBox()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.txtTitulo = New System.Windows.Forms.TextBox()
        Me.txtDia = New System.Windows.Forms.TextBox()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btFechar
        '
        Me.btFechar.BackColor = System.Drawing.SystemColors.Control
        Me.btFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btFechar.Location = New System.Drawing.Point(291, 226)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btFechar.Size = New System.Drawing.Size(73, 25)
        Me.btFechar.TabIndex = 6
        Me.btFechar.Text = "&Fechar"
        Me.btFechar.UseVisualStyleBackColor = False
        '
        'btSalvar
        '
        Me.btSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.btSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btSalvar.Location = New System.Drawing.Point(219, 226)
        Me.btSalvar.Name = "btSalvar"
        Me.btSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btSalvar.Size = New System.Drawing.Size(73, 25)
        Me.btSalvar.TabIndex = 5
        Me.btSalvar.Text = "&Salvar"
        Me.btSalvar.UseVisualStyleBackColor = False
        '
        'btExcluir
        '
        Me.btExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.btExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btExcluir.Location = New System.Drawing.Point(147, 226)
        Me.btExcluir.Name = "btExcluir"
        Me.btExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btExcluir.Size = New System.Drawing.Size(73, 25)
        Me.btExcluir.TabIndex = 4
        Me.btExcluir.Text = "E&xcluir"
        Me.btExcluir.UseVisualStyleBackColor = False
        '
        'btEditar
        '
        Me.btEditar.BackColor = System.Drawing.SystemColors.Control
        Me.btEditar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btEditar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btEditar.Location = New System.Drawing.Point(75, 226)
        Me.btEditar.Name = "btEditar"
        Me.btEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btEditar.Size = New System.Drawing.Size(73, 25)
        Me.btEditar.TabIndex = 3
        Me.btEditar.Text = "&Editar"
        Me.btEditar.UseVisualStyleBackColor = False
        '
        'btNovo
        '
        Me.btNovo.BackColor = System.Drawing.SystemColors.Control
        Me.btNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btNovo.Location = New System.Drawing.Point(3, 226)
        Me.btNovo.Name = "btNovo"
        Me.btNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btNovo.Size = New System.Drawing.Size(73, 25)
        Me.btNovo.TabIndex = 2
        Me.btNovo.Text = "&Novo"
        Me.btNovo.UseVisualStyleBackColor = False
        '
        '_fmeAux_0
        '
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.lvwMensagens)
        Me._fmeAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fmeAux_0.Location = New System.Drawing.Point(3, 0)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(361, 219)
        Me._fmeAux_0.TabIndex = 0
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Mensagens das faturas"
        '
        'lvwMensagens
        '
        Me.lvwMensagens.BackColor = System.Drawing.SystemColors.Window
        Me.lvwMensagens.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwMensagens.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwMensagens.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwMensagens.FullRowSelect = True
        Me.lvwMensagens.GridLines = True
        Me.lvwMensagens.HideSelection = False
        Me.lvwMensagens.Location = New System.Drawing.Point(9, 17)
        Me.lvwMensagens.Name = "lvwMensagens"
        Me.lvwMensagens.Size = New System.Drawing.Size(344, 189)
        Me.lvwMensagens.TabIndex = 6
        Me.lvwMensagens.UseCompatibleStateImageBehavior = False
        Me.lvwMensagens.View = System.Windows.Forms.View.Details
        '
        '_fmeAux_1
        '
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.Label1)
        Me._fmeAux_1.Controls.Add(Me.dtMesano)
        Me._fmeAux_1.Controls.Add(Me.txtMes)
        Me._fmeAux_1.Controls.Add(Me.txtDescricao)
        Me._fmeAux_1.Controls.Add(Me.txtTitulo)
        Me._fmeAux_1.Controls.Add(Me.txtDia)
        Me._fmeAux_1.Controls.Add(Me.txtId)
        Me._fmeAux_1.Controls.Add(Me._lblAux_4)
        Me._fmeAux_1.Controls.Add(Me._lblAux_3)
        Me._fmeAux_1.Controls.Add(Me._lblAux_0)
        Me._fmeAux_1.Controls.Add(Me._lblAux_1)
        Me._fmeAux_1.Controls.Add(Me._lblAux_2)
        Me._fmeAux_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fmeAux_1.Location = New System.Drawing.Point(3, 258)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(361, 241)
        Me._fmeAux_1.TabIndex = 7
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Dados"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(143, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(84, 17)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Mês / Ano:"
        '
        'dtMesano
        '
        Me.dtMesano.CustomFormat = "MM/yyyy"
        Me.dtMesano.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtMesano.Location = New System.Drawing.Point(146, 30)
        Me.dtMesano.Name = "dtMesano"
        Me.dtMesano.Size = New System.Drawing.Size(96, 24)
        Me.dtMesano.TabIndex = 18
        '
        'txtMes
        '
        Me.txtMes.AcceptsReturn = True
        Me.txtMes.BackColor = System.Drawing.SystemColors.Window
        Me.txtMes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMes.Location = New System.Drawing.Point(318, 33)
        Me.txtMes.MaxLength = 2
        Me.txtMes.Name = "txtMes"
        Me.txtMes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMes.Size = New System.Drawing.Size(33, 24)
        Me.txtMes.TabIndex = 13
        Me.txtMes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMes.Visible = False
        '
        'txtDescricao
        '
        Me.txtDescricao.AcceptsReturn = True
        Me.txtDescricao.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescricao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescricao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescricao.Location = New System.Drawing.Point(11, 104)
        Me.txtDescricao.MaxLength = 255
        Me.txtDescricao.Multiline = True
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescricao.Size = New System.Drawing.Size(336, 129)
        Me.txtDescricao.TabIndex = 17
        '
        'txtTitulo
        '
        Me.txtTitulo.AcceptsReturn = True
        Me.txtTitulo.BackColor = System.Drawing.SystemColors.Window
        Me.txtTitulo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTitulo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTitulo.Location = New System.Drawing.Point(11, 67)
        Me.txtTitulo.MaxLength = 50
        Me.txtTitulo.Name = "txtTitulo"
        Me.txtTitulo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTitulo.Size = New System.Drawing.Size(336, 24)
        Me.txtTitulo.TabIndex = 15
        '
        'txtDia
        '
        Me.txtDia.AcceptsReturn = True
        Me.txtDia.BackColor = System.Drawing.SystemColors.Window
        Me.txtDia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDia.Location = New System.Drawing.Point(272, 30)
        Me.txtDia.MaxLength = 2
        Me.txtDia.Name = "txtDia"
        Me.txtDia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDia.Size = New System.Drawing.Size(33, 24)
        Me.txtDia.TabIndex = 11
        Me.txtDia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDia.Visible = False
        '
        'txtId
        '
        Me.txtId.AcceptsReturn = True
        Me.txtId.BackColor = System.Drawing.SystemColors.Control
        Me.txtId.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtId.Location = New System.Drawing.Point(11, 30)
        Me.txtId.MaxLength = 11
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtId.Size = New System.Drawing.Size(125, 24)
        Me.txtId.TabIndex = 9
        Me.txtId.TabStop = False
        Me.txtId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_4
        '
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_4.Location = New System.Drawing.Point(318, 15)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(40, 17)
        Me._lblAux_4.TabIndex = 12
        Me._lblAux_4.Text = "Mês:"
        Me._lblAux_4.Visible = False
        '
        '_lblAux_3
        '
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_3.Location = New System.Drawing.Point(11, 89)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(87, 17)
        Me._lblAux_3.TabIndex = 16
        Me._lblAux_3.Text = "Mensagem:"
        '
        '_lblAux_0
        '
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_0.Location = New System.Drawing.Point(11, 15)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(62, 17)
        Me._lblAux_0.TabIndex = 8
        Me._lblAux_0.Text = "Código:"
        '
        '_lblAux_1
        '
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_1.Location = New System.Drawing.Point(272, 15)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(34, 17)
        Me._lblAux_1.TabIndex = 10
        Me._lblAux_1.Text = "Dia:"
        Me._lblAux_1.Visible = False
        '
        '_lblAux_2
        '
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_2.Location = New System.Drawing.Point(11, 52)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(52, 17)
        Me._lblAux_2.TabIndex = 14
        Me._lblAux_2.Text = "Título:"
        '
        'frmCadastroMensagens
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btFechar
        Me.ClientSize = New System.Drawing.Size(366, 496)
        Me.ControlBox = False
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.btSalvar)
        Me.Controls.Add(Me.btExcluir)
        Me.Controls.Add(Me.btEditar)
        Me.Controls.Add(Me.btNovo)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(384, 543)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(384, 543)
        Me.Name = "frmCadastroMensagens"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Mensagens Padrões"
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_1.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents lvwMensagens As System.Windows.Forms.ListView
	Friend WithEvents dtMesano As System.Windows.Forms.DateTimePicker
	Public WithEvents Label1 As System.Windows.Forms.Label
#End Region 
End Class
