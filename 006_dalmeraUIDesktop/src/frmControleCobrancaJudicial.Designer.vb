<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmControleCobrancaJudicial
#Region "Código gerado pelo Windows Form Designer "
	Inherits System.Windows.Forms.Form
	'Este formulário substitui o Dispose para limpar a lista de componentes.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Exigido pelo Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents txtNome As System.Windows.Forms.TextBox
	Public WithEvents txtTa As System.Windows.Forms.TextBox
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _lblAux_37 As System.Windows.Forms.Label
	Public WithEvents _lblAux_39 As System.Windows.Forms.Label
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdFechar = New System.Windows.Forms.Button()
		Me.txtConta = New System.Windows.Forms.TextBox()
		Me.txtLivro = New System.Windows.Forms.TextBox()
		Me.txtZona = New System.Windows.Forms.TextBox()
		Me.txtNome = New System.Windows.Forms.TextBox()
		Me.txtTa = New System.Windows.Forms.TextBox()
		Me._lblAux_3 = New System.Windows.Forms.Label()
		Me._lblAux_37 = New System.Windows.Forms.Label()
		Me._lblAux_39 = New System.Windows.Forms.Label()
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lvwCobrancaJudicial = New System.Windows.Forms.ListView()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(713, 12)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 8
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'txtConta
		'
		Me.txtConta.AcceptsReturn = True
		Me.txtConta.BackColor = System.Drawing.SystemColors.Control
		Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConta.Location = New System.Drawing.Point(84, 42)
		Me.txtConta.MaxLength = 6
		Me.txtConta.Name = "txtConta"
		Me.txtConta.ReadOnly = True
		Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConta.Size = New System.Drawing.Size(57, 21)
		Me.txtConta.TabIndex = 4
		Me.txtConta.TabStop = False
		Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtLivro
		'
		Me.txtLivro.AcceptsReturn = True
		Me.txtLivro.BackColor = System.Drawing.SystemColors.Control
		Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLivro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLivro.Location = New System.Drawing.Point(52, 42)
		Me.txtLivro.MaxLength = 2
		Me.txtLivro.Name = "txtLivro"
		Me.txtLivro.ReadOnly = True
		Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLivro.Size = New System.Drawing.Size(29, 21)
		Me.txtLivro.TabIndex = 3
		Me.txtLivro.TabStop = False
		Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtZona
		'
		Me.txtZona.AcceptsReturn = True
		Me.txtZona.BackColor = System.Drawing.SystemColors.Control
		Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZona.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZona.Location = New System.Drawing.Point(12, 42)
		Me.txtZona.MaxLength = 3
		Me.txtZona.Name = "txtZona"
		Me.txtZona.ReadOnly = True
		Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZona.Size = New System.Drawing.Size(38, 21)
		Me.txtZona.TabIndex = 2
		Me.txtZona.TabStop = False
		Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtNome
		'
		Me.txtNome.AcceptsReturn = True
		Me.txtNome.BackColor = System.Drawing.SystemColors.Control
		Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNome.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNome.Location = New System.Drawing.Point(144, 42)
		Me.txtNome.MaxLength = 0
		Me.txtNome.Name = "txtNome"
		Me.txtNome.ReadOnly = True
		Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNome.Size = New System.Drawing.Size(367, 21)
		Me.txtNome.TabIndex = 1
		Me.txtNome.TabStop = False
		'
		'txtTa
		'
		Me.txtTa.AcceptsReturn = True
		Me.txtTa.BackColor = System.Drawing.SystemColors.Control
		Me.txtTa.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTa.ForeColor = System.Drawing.Color.Black
		Me.txtTa.Location = New System.Drawing.Point(513, 42)
		Me.txtTa.MaxLength = 0
		Me.txtTa.Name = "txtTa"
		Me.txtTa.ReadOnly = True
		Me.txtTa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTa.Size = New System.Drawing.Size(57, 21)
		Me.txtTa.TabIndex = 0
		Me.txtTa.TabStop = False
		Me.txtTa.Tag = "consum"
		Me.txtTa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_lblAux_3
		'
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(12, 27)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(68, 13)
		Me._lblAux_3.TabIndex = 7
		Me._lblAux_3.Text = "Identificador"
		'
		'_lblAux_37
		'
		Me._lblAux_37.AutoSize = True
		Me._lblAux_37.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_37.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_37.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_37.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_37, CType(37, Short))
		Me._lblAux_37.Location = New System.Drawing.Point(144, 27)
		Me._lblAux_37.Name = "_lblAux_37"
		Me._lblAux_37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_37.Size = New System.Drawing.Size(34, 13)
		Me._lblAux_37.TabIndex = 6
		Me._lblAux_37.Text = "Nome"
		'
		'_lblAux_39
		'
		Me._lblAux_39.AutoSize = True
		Me._lblAux_39.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_39.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_39.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAux_39.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_39, CType(39, Short))
		Me._lblAux_39.Location = New System.Drawing.Point(513, 27)
		Me._lblAux_39.Name = "_lblAux_39"
		Me._lblAux_39.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_39.Size = New System.Drawing.Size(42, 13)
		Me._lblAux_39.TabIndex = 5
		Me._lblAux_39.Text = "Gr.Tar."
		'
		'lvwCobrancaJudicial
		'
		Me.lvwCobrancaJudicial.BackColor = System.Drawing.SystemColors.Window
		Me.lvwCobrancaJudicial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwCobrancaJudicial.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwCobrancaJudicial.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwCobrancaJudicial.FullRowSelect = True
		Me.lvwCobrancaJudicial.GridLines = True
		Me.lvwCobrancaJudicial.HideSelection = False
		Me.lvwCobrancaJudicial.Location = New System.Drawing.Point(12, 79)
		Me.lvwCobrancaJudicial.Name = "lvwCobrancaJudicial"
		Me.lvwCobrancaJudicial.Size = New System.Drawing.Size(774, 308)
		Me.lvwCobrancaJudicial.TabIndex = 9
		Me.lvwCobrancaJudicial.UseCompatibleStateImageBehavior = False
		Me.lvwCobrancaJudicial.View = System.Windows.Forms.View.Details
		'
		'frmControleCobrancaJudicial
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(798, 399)
		Me.ControlBox = False
		Me.Controls.Add(Me.lvwCobrancaJudicial)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.txtConta)
		Me.Controls.Add(Me.txtLivro)
		Me.Controls.Add(Me.txtZona)
		Me.Controls.Add(Me.txtNome)
		Me.Controls.Add(Me.txtTa)
		Me.Controls.Add(Me._lblAux_3)
		Me.Controls.Add(Me._lblAux_37)
		Me.Controls.Add(Me._lblAux_39)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(814, 438)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(814, 438)
		Me.Name = "frmControleCobrancaJudicial"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Cobrança Judicial"
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Public WithEvents lvwCobrancaJudicial As System.Windows.Forms.ListView
#End Region
End Class
