<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroPrecosMae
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
	Public WithEvents txtValorMaior As System.Windows.Forms.TextBox
	Public WithEvents txtValorMenor As System.Windows.Forms.TextBox
	Public WithEvents dtpData As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.btFechar = New System.Windows.Forms.Button
		Me.btSalvar = New System.Windows.Forms.Button
		Me.btExcluir = New System.Windows.Forms.Button
		Me.btEditar = New System.Windows.Forms.Button
		Me.btNovo = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.txtValorMaior = New System.Windows.Forms.TextBox
		Me.txtValorMenor = New System.Windows.Forms.TextBox
		Me.dtpData = New System.Windows.Forms.DateTimePicker
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.lvwPrecosMae = New System.Windows.Forms.ListView
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.Frame1.SuspendLayout()
		Me.Frame2.SuspendLayout()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.btFechar.BackColor = System.Drawing.SystemColors.Control
		Me.btFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btFechar.Location = New System.Drawing.Point(291, 272)
		Me.btFechar.Name = "btFechar"
		Me.btFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btFechar.Size = New System.Drawing.Size(73, 25)
		Me.btFechar.TabIndex = 6
		Me.btFechar.Text = "&Fechar"
		Me.btFechar.UseVisualStyleBackColor = False
		Me.btSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.btSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btSalvar.Location = New System.Drawing.Point(219, 272)
		Me.btSalvar.Name = "btSalvar"
		Me.btSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btSalvar.Size = New System.Drawing.Size(73, 25)
		Me.btSalvar.TabIndex = 5
		Me.btSalvar.Text = "&Salvar"
		Me.btSalvar.UseVisualStyleBackColor = False
		Me.btExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.btExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.btExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btExcluir.Location = New System.Drawing.Point(147, 272)
		Me.btExcluir.Name = "btExcluir"
		Me.btExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btExcluir.Size = New System.Drawing.Size(73, 25)
		Me.btExcluir.TabIndex = 4
		Me.btExcluir.Text = "E&xcluir"
		Me.btExcluir.UseVisualStyleBackColor = False
		Me.btEditar.BackColor = System.Drawing.SystemColors.Control
		Me.btEditar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btEditar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btEditar.Location = New System.Drawing.Point(75, 272)
		Me.btEditar.Name = "btEditar"
		Me.btEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btEditar.Size = New System.Drawing.Size(73, 25)
		Me.btEditar.TabIndex = 3
		Me.btEditar.Text = "&Editar"
		Me.btEditar.UseVisualStyleBackColor = False
		Me.btNovo.BackColor = System.Drawing.SystemColors.Control
		Me.btNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btNovo.Location = New System.Drawing.Point(3, 272)
		Me.btNovo.Name = "btNovo"
		Me.btNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btNovo.Size = New System.Drawing.Size(73, 25)
		Me.btNovo.TabIndex = 2
		Me.btNovo.Text = "&Novo"
		Me.btNovo.UseVisualStyleBackColor = False
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.txtValorMaior)
		Me.Frame1.Controls.Add(Me.txtValorMenor)
		Me.Frame1.Controls.Add(Me.dtpData)
		Me.Frame1.Controls.Add(Me._lblAux_2)
		Me.Frame1.Controls.Add(Me._lblAux_1)
		Me.Frame1.Controls.Add(Me._lblAux_0)
		Me.Frame1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(3, 304)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(361, 71)
		Me.Frame1.TabIndex = 7
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Dados"
		Me.txtValorMaior.AcceptsReturn = True
		Me.txtValorMaior.BackColor = System.Drawing.SystemColors.Window
		Me.txtValorMaior.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtValorMaior.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtValorMaior.Location = New System.Drawing.Point(232, 37)
		Me.txtValorMaior.MaxLength = 0
		Me.txtValorMaior.Name = "txtValorMaior"
		Me.txtValorMaior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtValorMaior.Size = New System.Drawing.Size(107, 21)
		Me.txtValorMaior.TabIndex = 13
		Me.txtValorMaior.Text = "0,00"
		Me.txtValorMaior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtValorMenor.AcceptsReturn = True
		Me.txtValorMenor.BackColor = System.Drawing.SystemColors.Window
		Me.txtValorMenor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtValorMenor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtValorMenor.Location = New System.Drawing.Point(102, 37)
		Me.txtValorMenor.MaxLength = 0
		Me.txtValorMenor.Name = "txtValorMenor"
		Me.txtValorMenor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtValorMenor.Size = New System.Drawing.Size(107, 21)
		Me.txtValorMenor.TabIndex = 11
		Me.txtValorMenor.Text = "0,00"
		Me.txtValorMenor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.dtpData.CustomFormat = "MM/yyyy"
		Me.dtpData.Font = New System.Drawing.Font("Arial", 8.5!)
		Me.dtpData.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpData.Location = New System.Drawing.Point(15, 37)
		Me.dtpData.Name = "dtpData"
		Me.dtpData.Size = New System.Drawing.Size(68, 21)
		Me.dtpData.TabIndex = 9
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(_lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(232, 20)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(74, 13)
		Me._lblAux_2.TabIndex = 12
		Me._lblAux_2.Text = "Valor Maior:"
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(_lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(102, 20)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(78, 13)
		Me._lblAux_1.TabIndex = 10
		Me._lblAux_1.Text = "Valor Menor:"
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(_lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(12, 20)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(71, 13)
		Me._lblAux_0.TabIndex = 8
		Me._lblAux_0.Text = "Referência:"
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.lvwPrecosMae)
		Me.Frame2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(3, 0)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(361, 265)
		Me.Frame2.TabIndex = 0
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Preços Mae Cadastrados"
		Me.lvwPrecosMae.BackColor = System.Drawing.SystemColors.Window
		Me.lvwPrecosMae.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwPrecosMae.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwPrecosMae.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwPrecosMae.FullRowSelect = True
		Me.lvwPrecosMae.GridLines = True
		Me.lvwPrecosMae.HideSelection = False
		Me.lvwPrecosMae.Location = New System.Drawing.Point(5, 17)
		Me.lvwPrecosMae.Name = "lvwPrecosMae"
		Me.lvwPrecosMae.Size = New System.Drawing.Size(350, 235)
		Me.lvwPrecosMae.TabIndex = 9
		Me.lvwPrecosMae.UseCompatibleStateImageBehavior = False
		Me.lvwPrecosMae.View = System.Windows.Forms.View.Details
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.btFechar
		Me.ClientSize = New System.Drawing.Size(368, 381)
		Me.ControlBox = False
		Me.Controls.Add(Me.btFechar)
		Me.Controls.Add(Me.btSalvar)
		Me.Controls.Add(Me.btExcluir)
		Me.Controls.Add(Me.btEditar)
		Me.Controls.Add(Me.btNovo)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Frame2)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(384, 420)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(384, 420)
		Me.Name = "frmCadastroPrecosMae"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Cadastro de Preços Mae"
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.Frame2.ResumeLayout(False)
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents lvwPrecosMae As System.Windows.Forms.ListView
#End Region
End Class
