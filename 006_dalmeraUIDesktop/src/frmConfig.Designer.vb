<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig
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
	Public WithEvents btLimpar As System.Windows.Forms.Button
	Public WithEvents txtLocalizar As System.Windows.Forms.TextBox
	Public WithEvents btCancelar As System.Windows.Forms.Button
	Public WithEvents txtValor As System.Windows.Forms.TextBox
	Public WithEvents btOk As System.Windows.Forms.Button
	Public WithEvents txtComentario As System.Windows.Forms.TextBox
	Public WithEvents _label_1 As System.Windows.Forms.Label
	Public WithEvents _label_2 As System.Windows.Forms.Label
	Public WithEvents _label_3 As System.Windows.Forms.Label
	Public WithEvents labelParametro As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.Panel
	Public WithEvents _label_0 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.Panel
	Public WithEvents Frame1 As System.Windows.Forms.Panel
	Public WithEvents btFechar As System.Windows.Forms.Button
	Public WithEvents lvwConfig As System.Windows.Forms.ListView
	Public WithEvents _label_4 As System.Windows.Forms.Label
	Public WithEvents label As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.btLimpar = New System.Windows.Forms.Button
		Me.txtLocalizar = New System.Windows.Forms.TextBox
		Me.Frame1 = New System.Windows.Forms.Panel
		Me.Frame2 = New System.Windows.Forms.Panel
		Me.Frame3 = New System.Windows.Forms.Panel
		Me.chkAtivo = New System.Windows.Forms.CheckBox
		Me.txtTipo = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.btCancelar = New System.Windows.Forms.Button
		Me.txtValor = New System.Windows.Forms.TextBox
		Me.btOk = New System.Windows.Forms.Button
		Me.txtComentario = New System.Windows.Forms.TextBox
		Me._label_1 = New System.Windows.Forms.Label
		Me._label_2 = New System.Windows.Forms.Label
		Me._label_3 = New System.Windows.Forms.Label
		Me.labelParametro = New System.Windows.Forms.Label
		Me._label_0 = New System.Windows.Forms.Label
		Me.btFechar = New System.Windows.Forms.Button
		Me._label_4 = New System.Windows.Forms.Label
		Me.label = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lvwConfig = New System.Windows.Forms.ListView
		Me.Frame1.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.Frame3.SuspendLayout()
		CType(Me.label, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'btLimpar
		'
		Me.btLimpar.BackColor = System.Drawing.SystemColors.Control
		Me.btLimpar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btLimpar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btLimpar.Location = New System.Drawing.Point(878, 9)
		Me.btLimpar.Name = "btLimpar"
		Me.btLimpar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btLimpar.Size = New System.Drawing.Size(92, 23)
		Me.btLimpar.TabIndex = 1
		Me.btLimpar.Text = "Limpar"
		Me.btLimpar.UseVisualStyleBackColor = False
		'
		'txtLocalizar
		'
		Me.txtLocalizar.AcceptsReturn = True
		Me.txtLocalizar.BackColor = System.Drawing.SystemColors.Window
		Me.txtLocalizar.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLocalizar.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLocalizar.Location = New System.Drawing.Point(112, 8)
		Me.txtLocalizar.MaxLength = 0
		Me.txtLocalizar.Name = "txtLocalizar"
		Me.txtLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLocalizar.Size = New System.Drawing.Size(760, 24)
		Me.txtLocalizar.TabIndex = 0
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.Color.White
		Me.Frame1.Controls.Add(Me.Frame2)
		Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Frame1.Enabled = False
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(119, 111)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(395, 211)
		Me.Frame1.TabIndex = 8
		Me.Frame1.Visible = False
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.ActiveCaption
		Me.Frame2.Controls.Add(Me.Frame3)
		Me.Frame2.Controls.Add(Me._label_0)
		Me.Frame2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Frame2.ForeColor = System.Drawing.Color.Black
		Me.Frame2.Location = New System.Drawing.Point(1, 1)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(393, 232)
		Me.Frame2.TabIndex = 9
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.chkAtivo)
		Me.Frame3.Controls.Add(Me.txtTipo)
		Me.Frame3.Controls.Add(Me.Label1)
		Me.Frame3.Controls.Add(Me.btCancelar)
		Me.Frame3.Controls.Add(Me.txtValor)
		Me.Frame3.Controls.Add(Me.btOk)
		Me.Frame3.Controls.Add(Me.txtComentario)
		Me.Frame3.Controls.Add(Me._label_1)
		Me.Frame3.Controls.Add(Me._label_2)
		Me.Frame3.Controls.Add(Me._label_3)
		Me.Frame3.Controls.Add(Me.labelParametro)
		Me.Frame3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(4, 20)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(385, 185)
		Me.Frame3.TabIndex = 10
		'
		'chkAtivo
		'
		Me.chkAtivo.AutoSize = True
		Me.chkAtivo.Location = New System.Drawing.Point(309, 66)
		Me.chkAtivo.Name = "chkAtivo"
		Me.chkAtivo.Size = New System.Drawing.Size(61, 21)
		Me.chkAtivo.TabIndex = 17
		Me.chkAtivo.Text = "Ativo"
		Me.chkAtivo.UseVisualStyleBackColor = True
		'
		'txtTipo
		'
		Me.txtTipo.AcceptsReturn = True
		Me.txtTipo.BackColor = System.Drawing.SystemColors.Window
		Me.txtTipo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTipo.Enabled = False
		Me.txtTipo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTipo.Location = New System.Drawing.Point(14, 48)
		Me.txtTipo.MaxLength = 0
		Me.txtTipo.Name = "txtTipo"
		Me.txtTipo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTipo.Size = New System.Drawing.Size(231, 24)
		Me.txtTipo.TabIndex = 15
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(11, 31)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(39, 17)
		Me.Label1.TabIndex = 16
		Me.Label1.Text = "Tipo:"
		'
		'btCancelar
		'
		Me.btCancelar.BackColor = System.Drawing.SystemColors.Control
		Me.btCancelar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btCancelar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btCancelar.Location = New System.Drawing.Point(309, 29)
		Me.btCancelar.Name = "btCancelar"
		Me.btCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btCancelar.Size = New System.Drawing.Size(73, 25)
		Me.btCancelar.TabIndex = 6
		Me.btCancelar.Text = "Cancelar"
		Me.btCancelar.UseVisualStyleBackColor = False
		'
		'txtValor
		'
		Me.txtValor.AcceptsReturn = True
		Me.txtValor.BackColor = System.Drawing.SystemColors.Window
		Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtValor.Location = New System.Drawing.Point(14, 89)
		Me.txtValor.MaxLength = 0
		Me.txtValor.Name = "txtValor"
		Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtValor.Size = New System.Drawing.Size(363, 24)
		Me.txtValor.TabIndex = 4
		'
		'btOk
		'
		Me.btOk.BackColor = System.Drawing.SystemColors.Control
		Me.btOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.btOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btOk.Location = New System.Drawing.Point(309, 3)
		Me.btOk.Name = "btOk"
		Me.btOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btOk.Size = New System.Drawing.Size(73, 25)
		Me.btOk.TabIndex = 5
		Me.btOk.Text = "OK"
		Me.btOk.UseVisualStyleBackColor = False
		'
		'txtComentario
		'
		Me.txtComentario.AcceptsReturn = True
		Me.txtComentario.BackColor = System.Drawing.SystemColors.Window
		Me.txtComentario.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtComentario.Enabled = False
		Me.txtComentario.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtComentario.Location = New System.Drawing.Point(14, 128)
		Me.txtComentario.MaxLength = 0
		Me.txtComentario.Multiline = True
		Me.txtComentario.Name = "txtComentario"
		Me.txtComentario.ReadOnly = True
		Me.txtComentario.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtComentario.Size = New System.Drawing.Size(363, 48)
		Me.txtComentario.TabIndex = 7
		'
		'_label_1
		'
		Me._label_1.AutoSize = True
		Me._label_1.BackColor = System.Drawing.SystemColors.Control
		Me._label_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._label_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.label.SetIndex(Me._label_1, CType(1, Short))
		Me._label_1.Location = New System.Drawing.Point(11, 73)
		Me._label_1.Name = "_label_1"
		Me._label_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._label_1.Size = New System.Drawing.Size(43, 17)
		Me._label_1.TabIndex = 14
		Me._label_1.Text = "Valor:"
		'
		'_label_2
		'
		Me._label_2.AutoSize = True
		Me._label_2.BackColor = System.Drawing.SystemColors.Control
		Me._label_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._label_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.label.SetIndex(Me._label_2, CType(2, Short))
		Me._label_2.Location = New System.Drawing.Point(11, 112)
		Me._label_2.Name = "_label_2"
		Me._label_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._label_2.Size = New System.Drawing.Size(84, 17)
		Me._label_2.TabIndex = 13
		Me._label_2.Text = "Comentário:"
		'
		'_label_3
		'
		Me._label_3.AutoSize = True
		Me._label_3.BackColor = System.Drawing.SystemColors.Control
		Me._label_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._label_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.label.SetIndex(Me._label_3, CType(3, Short))
		Me._label_3.Location = New System.Drawing.Point(11, 13)
		Me._label_3.Name = "_label_3"
		Me._label_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._label_3.Size = New System.Drawing.Size(77, 17)
		Me._label_3.TabIndex = 12
		Me._label_3.Text = "Parâmetro:"
		'
		'labelParametro
		'
		Me.labelParametro.AutoSize = True
		Me.labelParametro.BackColor = System.Drawing.SystemColors.Control
		Me.labelParametro.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelParametro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.labelParametro.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelParametro.Location = New System.Drawing.Point(75, 13)
		Me.labelParametro.Name = "labelParametro"
		Me.labelParametro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelParametro.Size = New System.Drawing.Size(14, 17)
		Me.labelParametro.TabIndex = 11
		Me.labelParametro.Text = "-"
		'
		'_label_0
		'
		Me._label_0.AutoSize = True
		Me._label_0.BackColor = System.Drawing.Color.Transparent
		Me._label_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._label_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._label_0.ForeColor = System.Drawing.Color.White
		Me.label.SetIndex(Me._label_0, CType(0, Short))
		Me._label_0.Location = New System.Drawing.Point(4, 4)
		Me._label_0.Name = "_label_0"
		Me._label_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._label_0.Size = New System.Drawing.Size(87, 17)
		Me._label_0.TabIndex = 15
		Me._label_0.Text = "Editar valor"
		'
		'btFechar
		'
		Me.btFechar.BackColor = System.Drawing.SystemColors.Control
		Me.btFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btFechar.Location = New System.Drawing.Point(852, 382)
		Me.btFechar.Name = "btFechar"
		Me.btFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btFechar.Size = New System.Drawing.Size(118, 25)
		Me.btFechar.TabIndex = 3
		Me.btFechar.Text = "Fechar"
		Me.btFechar.UseVisualStyleBackColor = False
		'
		'_label_4
		'
		Me._label_4.AutoSize = True
		Me._label_4.BackColor = System.Drawing.SystemColors.Control
		Me._label_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._label_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.label.SetIndex(Me._label_4, CType(4, Short))
		Me._label_4.Location = New System.Drawing.Point(8, 12)
		Me._label_4.Name = "_label_4"
		Me._label_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._label_4.Size = New System.Drawing.Size(132, 17)
		Me._label_4.TabIndex = 16
		Me._label_4.Text = "Localizar parâmetro:"
		'
		'lvwConfig
		'
		Me.lvwConfig.BackColor = System.Drawing.SystemColors.Window
		Me.lvwConfig.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwConfig.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwConfig.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwConfig.FullRowSelect = True
		Me.lvwConfig.GridLines = True
		Me.lvwConfig.HideSelection = False
		Me.lvwConfig.Location = New System.Drawing.Point(11, 40)
		Me.lvwConfig.Name = "lvwConfig"
		Me.lvwConfig.Size = New System.Drawing.Size(959, 336)
		Me.lvwConfig.TabIndex = 17
		Me.lvwConfig.UseCompatibleStateImageBehavior = False
		Me.lvwConfig.View = System.Windows.Forms.View.Details
		'
		'frmConfig
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(982, 440)
		Me.ControlBox = False
		Me.Controls.Add(Me.btLimpar)
		Me.Controls.Add(Me.txtLocalizar)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.btFechar)
		Me.Controls.Add(Me._label_4)
		Me.Controls.Add(Me.lvwConfig)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 23)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(1000, 600)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(639, 442)
		Me.Name = "frmConfig"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Editor de Configurações"
		Me.Frame1.ResumeLayout(False)
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		CType(Me.label, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public WithEvents txtTipo As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents chkAtivo As System.Windows.Forms.CheckBox
#End Region
End Class
