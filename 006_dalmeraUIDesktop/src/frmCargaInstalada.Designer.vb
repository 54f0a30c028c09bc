<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCargaInstalada
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler Me.FormClosed, AddressOf frmCargaInstalada_FormClosed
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
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents txtNome As System.Windows.Forms.TextBox
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents fmeDadosUC As System.Windows.Forms.GroupBox
	Public WithEvents cmdCancelar As System.Windows.Forms.Button
	Public WithEvents fmeCargaUC As System.Windows.Forms.GroupBox
	Public WithEvents cmdEquip As System.Windows.Forms.Button
	Public WithEvents cmdGravar As System.Windows.Forms.Button
	Public WithEvents lbllCargaInstalada As System.Windows.Forms.Label
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fmeDadosUC = New System.Windows.Forms.GroupBox
		Me.txtZona = New System.Windows.Forms.TextBox
		Me.txtLivro = New System.Windows.Forms.TextBox
		Me.txtConta = New System.Windows.Forms.TextBox
		Me.txtNome = New System.Windows.Forms.TextBox
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me._lblAux_3 = New System.Windows.Forms.Label
		Me.cmdCancelar = New System.Windows.Forms.Button
		Me.fmeCargaUC = New System.Windows.Forms.GroupBox
		Me.lvwCargasInstaladas = New System.Windows.Forms.ListView
		Me.cmdEquip = New System.Windows.Forms.Button
		Me.cmdGravar = New System.Windows.Forms.Button
		Me.lbllCargaInstalada = New System.Windows.Forms.Label
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.txtQtd = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.cmdAdicionar = New System.Windows.Forms.Button
		Me.fmeDadosUC.SuspendLayout()
		Me.fmeCargaUC.SuspendLayout()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'fmeDadosUC
		'
		Me.fmeDadosUC.BackColor = System.Drawing.SystemColors.Control
		Me.fmeDadosUC.Controls.Add(Me.txtZona)
		Me.fmeDadosUC.Controls.Add(Me.txtLivro)
		Me.fmeDadosUC.Controls.Add(Me.txtConta)
		Me.fmeDadosUC.Controls.Add(Me.txtNome)
		Me.fmeDadosUC.Controls.Add(Me._lblAux_0)
		Me.fmeDadosUC.Controls.Add(Me._lblAux_1)
		Me.fmeDadosUC.Controls.Add(Me._lblAux_2)
		Me.fmeDadosUC.Controls.Add(Me._lblAux_3)
		Me.fmeDadosUC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeDadosUC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeDadosUC.Location = New System.Drawing.Point(8, 8)
		Me.fmeDadosUC.Name = "fmeDadosUC"
		Me.fmeDadosUC.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeDadosUC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeDadosUC.Size = New System.Drawing.Size(401, 81)
		Me.fmeDadosUC.TabIndex = 5
		Me.fmeDadosUC.TabStop = False
		Me.fmeDadosUC.Text = "Dados da Unidade Consumidora"
		'
		'txtZona
		'
		Me.txtZona.AcceptsReturn = True
		Me.txtZona.BackColor = System.Drawing.SystemColors.Window
		Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZona.Enabled = False
		Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZona.Location = New System.Drawing.Point(60, 24)
		Me.txtZona.MaxLength = 3
		Me.txtZona.Name = "txtZona"
		Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZona.Size = New System.Drawing.Size(33, 21)
		Me.txtZona.TabIndex = 9
		Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtLivro
		'
		Me.txtLivro.AcceptsReturn = True
		Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
		Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLivro.Enabled = False
		Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLivro.Location = New System.Drawing.Point(145, 24)
		Me.txtLivro.MaxLength = 2
		Me.txtLivro.Name = "txtLivro"
		Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLivro.Size = New System.Drawing.Size(25, 21)
		Me.txtLivro.TabIndex = 8
		Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtConta
		'
		Me.txtConta.AcceptsReturn = True
		Me.txtConta.BackColor = System.Drawing.SystemColors.Window
		Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConta.Enabled = False
		Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConta.Location = New System.Drawing.Point(220, 24)
		Me.txtConta.MaxLength = 6
		Me.txtConta.Name = "txtConta"
		Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConta.Size = New System.Drawing.Size(49, 21)
		Me.txtConta.TabIndex = 7
		Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtNome
		'
		Me.txtNome.AcceptsReturn = True
		Me.txtNome.BackColor = System.Drawing.SystemColors.Window
		Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNome.Enabled = False
		Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNome.Location = New System.Drawing.Point(58, 48)
		Me.txtNome.MaxLength = 0
		Me.txtNome.Name = "txtNome"
		Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNome.Size = New System.Drawing.Size(329, 21)
		Me.txtNome.TabIndex = 6
		'
		'_lblAux_0
		'
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(16, 28)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(38, 13)
		Me._lblAux_0.TabIndex = 13
		Me._lblAux_0.Text = "Zona:"
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(104, 27)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(38, 13)
		Me._lblAux_1.TabIndex = 12
		Me._lblAux_1.Text = "Livro:"
		'
		'_lblAux_2
		'
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(176, 27)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(43, 13)
		Me._lblAux_2.TabIndex = 11
		Me._lblAux_2.Text = "Conta:"
		'
		'_lblAux_3
		'
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(16, 52)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(42, 13)
		Me._lblAux_3.TabIndex = 10
		Me._lblAux_3.Text = "Nome:"
		'
		'cmdCancelar
		'
		Me.cmdCancelar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancelar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancelar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancelar.Location = New System.Drawing.Point(318, 364)
		Me.cmdCancelar.Name = "cmdCancelar"
		Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancelar.Size = New System.Drawing.Size(89, 25)
		Me.cmdCancelar.TabIndex = 3
		Me.cmdCancelar.Text = "&Cancelar"
		Me.cmdCancelar.UseVisualStyleBackColor = False
		'
		'fmeCargaUC
		'
		Me.fmeCargaUC.BackColor = System.Drawing.SystemColors.Control
		Me.fmeCargaUC.Controls.Add(Me.lvwCargasInstaladas)
		Me.fmeCargaUC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeCargaUC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeCargaUC.Location = New System.Drawing.Point(8, 96)
		Me.fmeCargaUC.Name = "fmeCargaUC"
		Me.fmeCargaUC.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeCargaUC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeCargaUC.Size = New System.Drawing.Size(401, 201)
		Me.fmeCargaUC.TabIndex = 0
		Me.fmeCargaUC.TabStop = False
		Me.fmeCargaUC.Text = "Cargas Instaladas na Unidade Consumidora"
		'
		'lvwCargasInstaladas
		'
		Me.lvwCargasInstaladas.BackColor = System.Drawing.SystemColors.Window
		Me.lvwCargasInstaladas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwCargasInstaladas.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwCargasInstaladas.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwCargasInstaladas.FullRowSelect = True
		Me.lvwCargasInstaladas.GridLines = True
		Me.lvwCargasInstaladas.HideSelection = False
		Me.lvwCargasInstaladas.Location = New System.Drawing.Point(9, 19)
		Me.lvwCargasInstaladas.Name = "lvwCargasInstaladas"
		Me.lvwCargasInstaladas.Size = New System.Drawing.Size(381, 168)
		Me.lvwCargasInstaladas.TabIndex = 3
		Me.lvwCargasInstaladas.UseCompatibleStateImageBehavior = False
		Me.lvwCargasInstaladas.View = System.Windows.Forms.View.Details
		'
		'cmdEquip
		'
		Me.cmdEquip.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEquip.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEquip.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEquip.Location = New System.Drawing.Point(228, 364)
		Me.cmdEquip.Name = "cmdEquip"
		Me.cmdEquip.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEquip.Size = New System.Drawing.Size(89, 25)
		Me.cmdEquip.TabIndex = 14
		Me.cmdEquip.Text = "&Equipamentos"
		Me.cmdEquip.UseVisualStyleBackColor = False
		'
		'cmdGravar
		'
		Me.cmdGravar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGravar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGravar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGravar.Location = New System.Drawing.Point(138, 364)
		Me.cmdGravar.Name = "cmdGravar"
		Me.cmdGravar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGravar.Size = New System.Drawing.Size(89, 25)
		Me.cmdGravar.TabIndex = 2
		Me.cmdGravar.Text = "&Gravar"
		Me.cmdGravar.UseVisualStyleBackColor = False
		'
		'lbllCargaInstalada
		'
		Me.lbllCargaInstalada.AutoSize = True
		Me.lbllCargaInstalada.BackColor = System.Drawing.SystemColors.Control
		Me.lbllCargaInstalada.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbllCargaInstalada.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbllCargaInstalada.Location = New System.Drawing.Point(6, 367)
		Me.lbllCargaInstalada.Name = "lbllCargaInstalada"
		Me.lbllCargaInstalada.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbllCargaInstalada.Size = New System.Drawing.Size(40, 13)
		Me.lbllCargaInstalada.TabIndex = 4
		Me.lbllCargaInstalada.Text = "Carga:"
		'
		'txtQtd
		'
		Me.txtQtd.AcceptsReturn = True
		Me.txtQtd.BackColor = System.Drawing.SystemColors.Window
		Me.txtQtd.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtQtd.Enabled = False
		Me.txtQtd.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtQtd.Location = New System.Drawing.Point(54, 306)
		Me.txtQtd.MaxLength = 0
		Me.txtQtd.Name = "txtQtd"
		Me.txtQtd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtQtd.Size = New System.Drawing.Size(61, 21)
		Me.txtQtd.TabIndex = 15
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(12, 310)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(29, 13)
		Me.Label1.TabIndex = 16
		Me.Label1.Text = "Qtd:"
		'
		'cmdAdicionar
		'
		Me.cmdAdicionar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAdicionar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAdicionar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAdicionar.Location = New System.Drawing.Point(138, 304)
		Me.cmdAdicionar.Name = "cmdAdicionar"
		Me.cmdAdicionar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAdicionar.Size = New System.Drawing.Size(89, 25)
		Me.cmdAdicionar.TabIndex = 17
		Me.cmdAdicionar.Text = "&Adicionar"
		Me.cmdAdicionar.UseVisualStyleBackColor = False
		'
		'frmCargaInstalada
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancelar
		Me.ClientSize = New System.Drawing.Size(417, 401)
		Me.ControlBox = False
		Me.Controls.Add(Me.cmdAdicionar)
		Me.Controls.Add(Me.txtQtd)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.fmeDadosUC)
		Me.Controls.Add(Me.cmdCancelar)
		Me.Controls.Add(Me.fmeCargaUC)
		Me.Controls.Add(Me.cmdEquip)
		Me.Controls.Add(Me.cmdGravar)
		Me.Controls.Add(Me.lbllCargaInstalada)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(28, 96)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmCargaInstalada"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Cargas Instaladas"
		Me.fmeDadosUC.ResumeLayout(False)
		Me.fmeDadosUC.PerformLayout()
		Me.fmeCargaUC.ResumeLayout(False)
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public WithEvents lvwCargasInstaladas As System.Windows.Forms.ListView
	Public WithEvents txtQtd As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents cmdAdicionar As System.Windows.Forms.Button
#End Region 
End Class
