<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoLeitura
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
	Public WithEvents frmList As System.Windows.Forms.GroupBox
	Public WithEvents btnLimpar As System.Windows.Forms.Button
	Public WithEvents txtLeitura As System.Windows.Forms.TextBox
	Public WithEvents btnExcluir As System.Windows.Forms.Button
	Public WithEvents btnSalvar As System.Windows.Forms.Button
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents cmdProc As System.Windows.Forms.Button
	Public WithEvents dtLeitura As System.Windows.Forms.DateTimePicker
	Public WithEvents lblLeitura As System.Windows.Forms.Label
	Public WithEvents lblData As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents frmSel As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.frmList = New System.Windows.Forms.GroupBox()
		Me.btnLimpar = New System.Windows.Forms.Button()
		Me.txtLeitura = New System.Windows.Forms.TextBox()
		Me.frmSel = New System.Windows.Forms.GroupBox()
		Me.btnFechar = New System.Windows.Forms.Button()
		Me.btnExcluir = New System.Windows.Forms.Button()
		Me.btnSalvar = New System.Windows.Forms.Button()
		Me.txtConta = New System.Windows.Forms.TextBox()
		Me.txtLivro = New System.Windows.Forms.TextBox()
		Me.txtZona = New System.Windows.Forms.TextBox()
		Me.cmdProc = New System.Windows.Forms.Button()
		Me.dtLeitura = New System.Windows.Forms.DateTimePicker()
		Me.lblLeitura = New System.Windows.Forms.Label()
		Me.lblData = New System.Windows.Forms.Label()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.lvwAutoLeitura = New System.Windows.Forms.ListView()
		Me.frmList.SuspendLayout()
		Me.frmSel.SuspendLayout()
		Me.SuspendLayout()
		'
		'frmList
		'
		Me.frmList.BackColor = System.Drawing.SystemColors.Control
		Me.frmList.Controls.Add(Me.lvwAutoLeitura)
		Me.frmList.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frmList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmList.Location = New System.Drawing.Point(9, 127)
		Me.frmList.Name = "frmList"
		Me.frmList.Padding = New System.Windows.Forms.Padding(0)
		Me.frmList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frmList.Size = New System.Drawing.Size(442, 277)
		Me.frmList.TabIndex = 12
		Me.frmList.TabStop = False
		Me.frmList.Text = "Histórico de Auto Leitura"
		'
		'btnLimpar
		'
		Me.btnLimpar.BackColor = System.Drawing.SystemColors.Control
		Me.btnLimpar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnLimpar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnLimpar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnLimpar.Location = New System.Drawing.Point(133, 74)
		Me.btnLimpar.Name = "btnLimpar"
		Me.btnLimpar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnLimpar.Size = New System.Drawing.Size(71, 26)
		Me.btnLimpar.TabIndex = 9
		Me.btnLimpar.Text = "Limpar"
		Me.btnLimpar.UseVisualStyleBackColor = False
		'
		'txtLeitura
		'
		Me.txtLeitura.AcceptsReturn = True
		Me.txtLeitura.BackColor = System.Drawing.SystemColors.Window
		Me.txtLeitura.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLeitura.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLeitura.Location = New System.Drawing.Point(223, 42)
		Me.txtLeitura.MaxLength = 6
		Me.txtLeitura.Name = "txtLeitura"
		Me.txtLeitura.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLeitura.Size = New System.Drawing.Size(91, 21)
		Me.txtLeitura.TabIndex = 6
		Me.txtLeitura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'frmSel
		'
		Me.frmSel.BackColor = System.Drawing.SystemColors.Control
		Me.frmSel.Controls.Add(Me.btnFechar)
		Me.frmSel.Controls.Add(Me.btnExcluir)
		Me.frmSel.Controls.Add(Me.btnLimpar)
		Me.frmSel.Controls.Add(Me.btnSalvar)
		Me.frmSel.Controls.Add(Me.txtLeitura)
		Me.frmSel.Controls.Add(Me.txtConta)
		Me.frmSel.Controls.Add(Me.txtLivro)
		Me.frmSel.Controls.Add(Me.txtZona)
		Me.frmSel.Controls.Add(Me.cmdProc)
		Me.frmSel.Controls.Add(Me.dtLeitura)
		Me.frmSel.Controls.Add(Me.lblLeitura)
		Me.frmSel.Controls.Add(Me.lblData)
		Me.frmSel.Controls.Add(Me.Label8)
		Me.frmSel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frmSel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmSel.Location = New System.Drawing.Point(6, 7)
		Me.frmSel.Name = "frmSel"
		Me.frmSel.Padding = New System.Windows.Forms.Padding(0)
		Me.frmSel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frmSel.Size = New System.Drawing.Size(445, 108)
		Me.frmSel.TabIndex = 0
		Me.frmSel.TabStop = False
		Me.frmSel.Text = "Identificação"
		'
		'btnFechar
		'
		Me.btnFechar.BackColor = System.Drawing.SystemColors.Control
		Me.btnFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnFechar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnFechar.Location = New System.Drawing.Point(364, 74)
		Me.btnFechar.Name = "btnFechar"
		Me.btnFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnFechar.Size = New System.Drawing.Size(71, 26)
		Me.btnFechar.TabIndex = 15
		Me.btnFechar.Text = "Fechar"
		Me.btnFechar.UseVisualStyleBackColor = False
		'
		'btnExcluir
		'
		Me.btnExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.btnExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnExcluir.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnExcluir.Location = New System.Drawing.Point(210, 74)
		Me.btnExcluir.Name = "btnExcluir"
		Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnExcluir.Size = New System.Drawing.Size(71, 26)
		Me.btnExcluir.TabIndex = 14
		Me.btnExcluir.Text = "Excluir"
		Me.btnExcluir.UseVisualStyleBackColor = False
		'
		'btnSalvar
		'
		Me.btnSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.btnSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnSalvar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnSalvar.Location = New System.Drawing.Point(287, 74)
		Me.btnSalvar.Name = "btnSalvar"
		Me.btnSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnSalvar.Size = New System.Drawing.Size(71, 26)
		Me.btnSalvar.TabIndex = 8
		Me.btnSalvar.Text = "Salvar"
		Me.btnSalvar.UseVisualStyleBackColor = False
		'
		'txtConta
		'
		Me.txtConta.AcceptsReturn = True
		Me.txtConta.BackColor = System.Drawing.SystemColors.Window
		Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConta.Location = New System.Drawing.Point(72, 41)
		Me.txtConta.MaxLength = 6
		Me.txtConta.Name = "txtConta"
		Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConta.Size = New System.Drawing.Size(49, 21)
		Me.txtConta.TabIndex = 3
		Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtLivro
		'
		Me.txtLivro.AcceptsReturn = True
		Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
		Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLivro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLivro.Location = New System.Drawing.Point(43, 41)
		Me.txtLivro.MaxLength = 2
		Me.txtLivro.Name = "txtLivro"
		Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLivro.Size = New System.Drawing.Size(33, 21)
		Me.txtLivro.TabIndex = 2
		Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtZona
		'
		Me.txtZona.AcceptsReturn = True
		Me.txtZona.BackColor = System.Drawing.SystemColors.Window
		Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZona.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZona.Location = New System.Drawing.Point(11, 41)
		Me.txtZona.MaxLength = 3
		Me.txtZona.Name = "txtZona"
		Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZona.Size = New System.Drawing.Size(33, 21)
		Me.txtZona.TabIndex = 1
		Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'cmdProc
		'
		Me.cmdProc.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProc.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdProc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProc.Location = New System.Drawing.Point(131, 38)
		Me.cmdProc.Name = "cmdProc"
		Me.cmdProc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProc.Size = New System.Drawing.Size(71, 26)
		Me.cmdProc.TabIndex = 5
		Me.cmdProc.Text = "&Procurar"
		Me.cmdProc.UseVisualStyleBackColor = False
		'
		'dtLeitura
		'
		Me.dtLeitura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtLeitura.CustomFormat = "dd/MM/yyyy"
		Me.dtLeitura.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtLeitura.Location = New System.Drawing.Point(335, 41)
		Me.dtLeitura.Name = "dtLeitura"
		Me.dtLeitura.Size = New System.Drawing.Size(99, 21)
		Me.dtLeitura.TabIndex = 7
		'
		'lblLeitura
		'
		Me.lblLeitura.BackColor = System.Drawing.SystemColors.Control
		Me.lblLeitura.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLeitura.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLeitura.Location = New System.Drawing.Point(220, 25)
		Me.lblLeitura.Name = "lblLeitura"
		Me.lblLeitura.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLeitura.Size = New System.Drawing.Size(66, 17)
		Me.lblLeitura.TabIndex = 11
		Me.lblLeitura.Text = "Leitura"
		'
		'lblData
		'
		Me.lblData.BackColor = System.Drawing.SystemColors.Control
		Me.lblData.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblData.Location = New System.Drawing.Point(332, 25)
		Me.lblData.Name = "lblData"
		Me.lblData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblData.Size = New System.Drawing.Size(69, 17)
		Me.lblData.TabIndex = 10
		Me.lblData.Text = "Data Leitura"
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(8, 25)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(108, 13)
		Me.Label8.TabIndex = 4
		Me.Label8.Text = "Zona/Livro/Conta"
		'
		'lvwAutoLeitura
		'
		Me.lvwAutoLeitura.BackColor = System.Drawing.SystemColors.Window
		Me.lvwAutoLeitura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwAutoLeitura.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwAutoLeitura.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwAutoLeitura.FullRowSelect = True
		Me.lvwAutoLeitura.GridLines = True
		Me.lvwAutoLeitura.HideSelection = False
		Me.lvwAutoLeitura.Location = New System.Drawing.Point(10, 20)
		Me.lvwAutoLeitura.Name = "lvwAutoLeitura"
		Me.lvwAutoLeitura.Size = New System.Drawing.Size(423, 244)
		Me.lvwAutoLeitura.TabIndex = 12
		Me.lvwAutoLeitura.UseCompatibleStateImageBehavior = False
		Me.lvwAutoLeitura.View = System.Windows.Forms.View.Details
		'
		'frmAutoLeitura
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(459, 417)
		Me.ControlBox = False
		Me.Controls.Add(Me.frmList)
		Me.Controls.Add(Me.frmSel)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 23)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(475, 456)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(475, 456)
		Me.Name = "frmAutoLeitura"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Auto Leitura"
		Me.frmList.ResumeLayout(False)
		Me.frmSel.ResumeLayout(False)
		Me.frmSel.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
    Public WithEvents btnFechar As System.Windows.Forms.Button
    Public WithEvents lvwAutoLeitura As System.Windows.Forms.ListView
#End Region
End Class
