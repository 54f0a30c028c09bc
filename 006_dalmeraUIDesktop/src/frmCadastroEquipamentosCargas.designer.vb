<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCadastroEquipamentosCargas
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
	Public WithEvents txtEquipamento As System.Windows.Forms.TextBox
	Public WithEvents txtCodigo As System.Windows.Forms.TextBox
	Public WithEvents txtCarga As System.Windows.Forms.TextBox
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents cmdCancelar As System.Windows.Forms.Button
	Public WithEvents _label_1 As System.Windows.Forms.Label
	Public WithEvents _label_2 As System.Windows.Forms.Label
	Public WithEvents _label_0 As System.Windows.Forms.Label
	Public WithEvents frameDados2 As System.Windows.Forms.Panel
	Public WithEvents frameDados1 As System.Windows.Forms.Panel
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdExcluir As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdEditar As System.Windows.Forms.Button
	Public WithEvents cmdNovo As System.Windows.Forms.Button
	Public WithEvents frame As System.Windows.Forms.Panel
	Public WithEvents label As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frameDados1 = New System.Windows.Forms.Panel()
        Me.frameDados2 = New System.Windows.Forms.Panel()
        Me.txtEquipamento = New System.Windows.Forms.TextBox()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.txtCarga = New System.Windows.Forms.TextBox()
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me._label_1 = New System.Windows.Forms.Label()
        Me._label_2 = New System.Windows.Forms.Label()
        Me._label_0 = New System.Windows.Forms.Label()
        Me.frame = New System.Windows.Forms.Panel()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.lvwCargasEquipamentos = New System.Windows.Forms.ListView()
        Me.cmdExcluir = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdEditar = New System.Windows.Forms.Button()
        Me.cmdNovo = New System.Windows.Forms.Button()
        Me.label = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.frameDados1.SuspendLayout()
        Me.frameDados2.SuspendLayout()
        Me.frame.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.label, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frameDados1
        '
        Me.frameDados1.BackColor = System.Drawing.Color.Black
        Me.frameDados1.Controls.Add(Me.frameDados2)
        Me.frameDados1.Cursor = System.Windows.Forms.Cursors.Default
        Me.frameDados1.ForeColor = System.Drawing.Color.Black
        Me.frameDados1.Location = New System.Drawing.Point(32, 104)
        Me.frameDados1.Name = "frameDados1"
        Me.frameDados1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameDados1.Size = New System.Drawing.Size(377, 129)
        Me.frameDados1.TabIndex = 2
        Me.frameDados1.Visible = False
        '
        'frameDados2
        '
        Me.frameDados2.BackColor = System.Drawing.SystemColors.Control
        Me.frameDados2.Controls.Add(Me.txtEquipamento)
        Me.frameDados2.Controls.Add(Me.txtCodigo)
        Me.frameDados2.Controls.Add(Me.txtCarga)
        Me.frameDados2.Controls.Add(Me.cmdSalvar)
        Me.frameDados2.Controls.Add(Me.cmdCancelar)
        Me.frameDados2.Controls.Add(Me._label_1)
        Me.frameDados2.Controls.Add(Me._label_2)
        Me.frameDados2.Controls.Add(Me._label_0)
        Me.frameDados2.Cursor = System.Windows.Forms.Cursors.Default
        Me.frameDados2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameDados2.Location = New System.Drawing.Point(8, 8)
        Me.frameDados2.Name = "frameDados2"
        Me.frameDados2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameDados2.Size = New System.Drawing.Size(361, 113)
        Me.frameDados2.TabIndex = 3
        '
        'txtEquipamento
        '
        Me.txtEquipamento.AcceptsReturn = True
        Me.txtEquipamento.BackColor = System.Drawing.SystemColors.Window
        Me.txtEquipamento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEquipamento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEquipamento.Location = New System.Drawing.Point(88, 40)
        Me.txtEquipamento.MaxLength = 0
        Me.txtEquipamento.Name = "txtEquipamento"
        Me.txtEquipamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEquipamento.Size = New System.Drawing.Size(257, 21)
        Me.txtEquipamento.TabIndex = 7
        '
        'txtCodigo
        '
        Me.txtCodigo.AcceptsReturn = True
        Me.txtCodigo.BackColor = System.Drawing.SystemColors.Control
        Me.txtCodigo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigo.Enabled = False
        Me.txtCodigo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigo.Location = New System.Drawing.Point(88, 16)
        Me.txtCodigo.MaxLength = 0
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigo.Size = New System.Drawing.Size(49, 21)
        Me.txtCodigo.TabIndex = 5
        Me.txtCodigo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCarga
        '
        Me.txtCarga.AcceptsReturn = True
        Me.txtCarga.BackColor = System.Drawing.SystemColors.Window
        Me.txtCarga.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCarga.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCarga.Location = New System.Drawing.Point(88, 64)
        Me.txtCarga.MaxLength = 0
        Me.txtCarga.Name = "txtCarga"
        Me.txtCarga.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCarga.Size = New System.Drawing.Size(89, 21)
        Me.txtCarga.TabIndex = 9
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Location = New System.Drawing.Point(216, 72)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(65, 25)
        Me.cmdSalvar.TabIndex = 10
        Me.cmdSalvar.Text = "&Salvar"
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancelar.Location = New System.Drawing.Point(280, 72)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelar.Size = New System.Drawing.Size(65, 25)
        Me.cmdCancelar.TabIndex = 11
        Me.cmdCancelar.Text = "&Cancelar"
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        '_label_1
        '
        Me._label_1.AutoSize = True
        Me._label_1.BackColor = System.Drawing.SystemColors.Control
        Me._label_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._label_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label.SetIndex(Me._label_1, CType(1, Short))
        Me._label_1.Location = New System.Drawing.Point(16, 43)
        Me._label_1.Name = "_label_1"
        Me._label_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._label_1.Size = New System.Drawing.Size(73, 13)
        Me._label_1.TabIndex = 6
        Me._label_1.Text = "Equipamento:"
        '
        '_label_2
        '
        Me._label_2.AutoSize = True
        Me._label_2.BackColor = System.Drawing.SystemColors.Control
        Me._label_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._label_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label.SetIndex(Me._label_2, CType(2, Short))
        Me._label_2.Location = New System.Drawing.Point(16, 68)
        Me._label_2.Name = "_label_2"
        Me._label_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._label_2.Size = New System.Drawing.Size(61, 13)
        Me._label_2.TabIndex = 8
        Me._label_2.Text = "Carga (W):"
        '
        '_label_0
        '
        Me._label_0.AutoSize = True
        Me._label_0.BackColor = System.Drawing.SystemColors.Control
        Me._label_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._label_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label.SetIndex(Me._label_0, CType(0, Short))
        Me._label_0.Location = New System.Drawing.Point(16, 19)
        Me._label_0.Name = "_label_0"
        Me._label_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._label_0.Size = New System.Drawing.Size(44, 13)
        Me._label_0.TabIndex = 4
        Me._label_0.Text = "Código:"
        '
        'frame
        '
        Me.frame.BackColor = System.Drawing.SystemColors.Control
        Me.frame.Controls.Add(Me.Frame1)
        Me.frame.Controls.Add(Me.cmdExcluir)
        Me.frame.Controls.Add(Me.cmdFechar)
        Me.frame.Controls.Add(Me.cmdEditar)
        Me.frame.Controls.Add(Me.cmdNovo)
        Me.frame.Cursor = System.Windows.Forms.Cursors.Default
        Me.frame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame.Location = New System.Drawing.Point(0, 0)
        Me.frame.Name = "frame"
        Me.frame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame.Size = New System.Drawing.Size(441, 345)
        Me.frame.TabIndex = 16
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.lvwCargasEquipamentos)
        Me.Frame1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(425, 297)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Cargas Cadastradas"
        '
        'lvwCargasEquipamentos
        '
        Me.lvwCargasEquipamentos.BackColor = System.Drawing.SystemColors.Window
        Me.lvwCargasEquipamentos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwCargasEquipamentos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwCargasEquipamentos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwCargasEquipamentos.FullRowSelect = True
        Me.lvwCargasEquipamentos.GridLines = True
        Me.lvwCargasEquipamentos.HideSelection = False
        Me.lvwCargasEquipamentos.Location = New System.Drawing.Point(4, 17)
        Me.lvwCargasEquipamentos.Name = "lvwCargasEquipamentos"
        Me.lvwCargasEquipamentos.Size = New System.Drawing.Size(417, 268)
        Me.lvwCargasEquipamentos.TabIndex = 10
        Me.lvwCargasEquipamentos.UseCompatibleStateImageBehavior = False
        Me.lvwCargasEquipamentos.View = System.Windows.Forms.View.Details
        '
        'cmdExcluir
        '
        Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcluir.Location = New System.Drawing.Point(136, 312)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcluir.Size = New System.Drawing.Size(65, 25)
        Me.cmdExcluir.TabIndex = 14
        Me.cmdExcluir.Text = "E&xcluir"
        Me.cmdExcluir.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(368, 312)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(65, 25)
        Me.cmdFechar.TabIndex = 15
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdEditar
        '
        Me.cmdEditar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditar.Location = New System.Drawing.Point(72, 312)
        Me.cmdEditar.Name = "cmdEditar"
        Me.cmdEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditar.Size = New System.Drawing.Size(65, 25)
        Me.cmdEditar.TabIndex = 13
        Me.cmdEditar.Text = "&Editar"
        Me.cmdEditar.UseVisualStyleBackColor = False
        '
        'cmdNovo
        '
        Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNovo.Location = New System.Drawing.Point(8, 312)
        Me.cmdNovo.Name = "cmdNovo"
        Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNovo.Size = New System.Drawing.Size(65, 25)
        Me.cmdNovo.TabIndex = 12
        Me.cmdNovo.Text = "&Novo"
        Me.cmdNovo.UseVisualStyleBackColor = False
        '
        'frmCadastroEquipamentosCargas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(441, 345)
        Me.ControlBox = False
        Me.Controls.Add(Me.frameDados1)
        Me.Controls.Add(Me.frame)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(457, 384)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(457, 384)
        Me.Name = "frmCadastroEquipamentosCargas"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Cargas de Equipamentos"
        Me.frameDados1.ResumeLayout(False)
        Me.frameDados2.ResumeLayout(False)
        Me.frameDados2.PerformLayout()
        Me.frame.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        CType(Me.label, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents lvwCargasEquipamentos As System.Windows.Forms.ListView
#End Region 
End Class
