<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmControleUltrapassagemDevolucao
    Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents txtValor As System.Windows.Forms.TextBox
    Public WithEvents cmbCodigo As System.Windows.Forms.ComboBox
    Public WithEvents cmbDecricao As System.Windows.Forms.ComboBox
    Public WithEvents dtpData As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents btNovo As System.Windows.Forms.Button
    Public WithEvents btEditar As System.Windows.Forms.Button
    Public WithEvents btExcluir As System.Windows.Forms.Button
    Public WithEvents btSalvar As System.Windows.Forms.Button
    Public WithEvents btFechar As System.Windows.Forms.Button
    Public WithEvents cmdLocalizaReimpressao As System.Windows.Forms.Button
    Public WithEvents txtNome As System.Windows.Forms.TextBox
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    Public WithEvents txtTa As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.cmbCodigo = New System.Windows.Forms.ComboBox()
        Me.cmbDecricao = New System.Windows.Forms.ComboBox()
        Me.dtpData = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.lvwControles = New System.Windows.Forms.ListView()
        Me.btNovo = New System.Windows.Forms.Button()
        Me.btEditar = New System.Windows.Forms.Button()
        Me.btExcluir = New System.Windows.Forms.Button()
        Me.btSalvar = New System.Windows.Forms.Button()
        Me.btFechar = New System.Windows.Forms.Button()
        Me.cmdLocalizaReimpressao = New System.Windows.Forms.Button()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.txtTa = New System.Windows.Forms.TextBox()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Frame1.SuspendLayout
        Me.Frame2.SuspendLayout
        CType(Me.lblAux,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.txtValor)
        Me.Frame1.Controls.Add(Me.cmbCodigo)
        Me.Frame1.Controls.Add(Me.cmbDecricao)
        Me.Frame1.Controls.Add(Me.dtpData)
        Me.Frame1.Controls.Add(Me._lblAux_0)
        Me.Frame1.Controls.Add(Me._lblAux_2)
        Me.Frame1.Controls.Add(Me._lblAux_1)
        Me.Frame1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(2, 357)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(361, 100)
        Me.Frame1.TabIndex = 14
        Me.Frame1.TabStop = false
        Me.Frame1.Text = "Dados"
        '
        'txtValor
        '
        Me.txtValor.AcceptsReturn = true
        Me.txtValor.BackColor = System.Drawing.SystemColors.Window
        Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.Location = New System.Drawing.Point(75, 70)
        Me.txtValor.MaxLength = 0
        Me.txtValor.Name = "txtValor"
        Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValor.Size = New System.Drawing.Size(107, 21)
        Me.txtValor.TabIndex = 21
        Me.txtValor.Text = "0"
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbCodigo
        '
        Me.cmbCodigo.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCodigo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCodigo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cmbCodigo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCodigo.Location = New System.Drawing.Point(75, 44)
        Me.cmbCodigo.Name = "cmbCodigo"
        Me.cmbCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCodigo.Size = New System.Drawing.Size(71, 21)
        Me.cmbCodigo.TabIndex = 18
        Me.cmbCodigo.Text = "cmbCodigo"
        '
        'cmbDecricao
        '
        Me.cmbDecricao.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDecricao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDecricao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDecricao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDecricao.Location = New System.Drawing.Point(148, 44)
        Me.cmbDecricao.Name = "cmbDecricao"
        Me.cmbDecricao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDecricao.Size = New System.Drawing.Size(203, 21)
        Me.cmbDecricao.TabIndex = 19
        '
        'dtpData
        '
        Me.dtpData.CustomFormat = "MM/yyyy"
        Me.dtpData.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpData.Location = New System.Drawing.Point(75, 18)
        Me.dtpData.Name = "dtpData"
        Me.dtpData.Size = New System.Drawing.Size(71, 21)
        Me.dtpData.TabIndex = 16
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = true
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0,CType(0,Short))
        Me._lblAux_0.Location = New System.Drawing.Point(6, 20)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(71, 13)
        Me._lblAux_0.TabIndex = 15
        Me._lblAux_0.Text = "Referência:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = true
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2,CType(2,Short))
        Me._lblAux_2.Location = New System.Drawing.Point(6, 71)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(39, 13)
        Me._lblAux_2.TabIndex = 20
        Me._lblAux_2.Text = "Valor:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = true
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1,CType(1,Short))
        Me._lblAux_1.Location = New System.Drawing.Point(6, 47)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(34, 13)
        Me._lblAux_1.TabIndex = 17
        Me._lblAux_1.Text = "Tipo:"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.lvwControles)
        Me.Frame2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(2, 53)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(361, 265)
        Me.Frame2.TabIndex = 7
        Me.Frame2.TabStop = false
        Me.Frame2.Text = "Contratos Kwh Cadastrados"
        '
        'lvwControles
        '
        Me.lvwControles.BackColor = System.Drawing.SystemColors.Window
        Me.lvwControles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwControles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lvwControles.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwControles.FullRowSelect = true
        Me.lvwControles.GridLines = true
        Me.lvwControles.HideSelection = false
        Me.lvwControles.Location = New System.Drawing.Point(3, 17)
        Me.lvwControles.Name = "lvwControles"
        Me.lvwControles.Size = New System.Drawing.Size(355, 235)
        Me.lvwControles.TabIndex = 8
        Me.lvwControles.UseCompatibleStateImageBehavior = false
        Me.lvwControles.View = System.Windows.Forms.View.Details
        '
        'btNovo
        '
        Me.btNovo.BackColor = System.Drawing.SystemColors.Control
        Me.btNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btNovo.Location = New System.Drawing.Point(2, 325)
        Me.btNovo.Name = "btNovo"
        Me.btNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btNovo.Size = New System.Drawing.Size(73, 25)
        Me.btNovo.TabIndex = 9
        Me.btNovo.Text = "&Novo"
        Me.btNovo.UseVisualStyleBackColor = false
        '
        'btEditar
        '
        Me.btEditar.BackColor = System.Drawing.SystemColors.Control
        Me.btEditar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btEditar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btEditar.Location = New System.Drawing.Point(74, 325)
        Me.btEditar.Name = "btEditar"
        Me.btEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btEditar.Size = New System.Drawing.Size(73, 25)
        Me.btEditar.TabIndex = 10
        Me.btEditar.Text = "&Editar"
        Me.btEditar.UseVisualStyleBackColor = false
        '
        'btExcluir
        '
        Me.btExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.btExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btExcluir.Location = New System.Drawing.Point(146, 325)
        Me.btExcluir.Name = "btExcluir"
        Me.btExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btExcluir.Size = New System.Drawing.Size(73, 25)
        Me.btExcluir.TabIndex = 11
        Me.btExcluir.Text = "E&xcluir"
        Me.btExcluir.UseVisualStyleBackColor = false
        '
        'btSalvar
        '
        Me.btSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.btSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btSalvar.Location = New System.Drawing.Point(218, 325)
        Me.btSalvar.Name = "btSalvar"
        Me.btSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btSalvar.Size = New System.Drawing.Size(73, 25)
        Me.btSalvar.TabIndex = 12
        Me.btSalvar.Text = "&Salvar"
        Me.btSalvar.UseVisualStyleBackColor = false
        '
        'btFechar
        '
        Me.btFechar.BackColor = System.Drawing.SystemColors.Control
        Me.btFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btFechar.Location = New System.Drawing.Point(290, 325)
        Me.btFechar.Name = "btFechar"
        Me.btFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btFechar.Size = New System.Drawing.Size(73, 25)
        Me.btFechar.TabIndex = 13
        Me.btFechar.Text = "&Fechar"
        Me.btFechar.UseVisualStyleBackColor = false
        '
        'cmdLocalizaReimpressao
        '
        Me.cmdLocalizaReimpressao.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizaReimpressao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizaReimpressao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizaReimpressao.Location = New System.Drawing.Point(172, 5)
        Me.cmdLocalizaReimpressao.Name = "cmdLocalizaReimpressao"
        Me.cmdLocalizaReimpressao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizaReimpressao.Size = New System.Drawing.Size(25, 20)
        Me.cmdLocalizaReimpressao.TabIndex = 4
        Me.cmdLocalizaReimpressao.Text = "..."
        Me.cmdLocalizaReimpressao.UseVisualStyleBackColor = false
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = true
        Me.txtNome.BackColor = System.Drawing.SystemColors.Control
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Location = New System.Drawing.Point(2, 29)
        Me.txtNome.MaxLength = 0
        Me.txtNome.Name = "txtNome"
        Me.txtNome.ReadOnly = true
        Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNome.Size = New System.Drawing.Size(361, 21)
        Me.txtNome.TabIndex = 6
        Me.txtNome.TabStop = false
        Me.txtNome.Tag = "consum"
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = true
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(42, 5)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(38, 21)
        Me.txtZona.TabIndex = 1
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = true
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(82, 5)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(29, 21)
        Me.txtLivro.TabIndex = 2
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = true
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(114, 5)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(57, 21)
        Me.txtConta.TabIndex = 3
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTa
        '
        Me.txtTa.AcceptsReturn = true
        Me.txtTa.BackColor = System.Drawing.SystemColors.Control
        Me.txtTa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTa.ForeColor = System.Drawing.Color.Black
        Me.txtTa.Location = New System.Drawing.Point(305, 5)
        Me.txtTa.MaxLength = 0
        Me.txtTa.Name = "txtTa"
        Me.txtTa.ReadOnly = true
        Me.txtTa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTa.Size = New System.Drawing.Size(57, 21)
        Me.txtTa.TabIndex = 5
        Me.txtTa.TabStop = false
        Me.txtTa.Tag = "consum"
        Me.txtTa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_3
        '
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3,CType(3,Short))
        Me._lblAux_3.Location = New System.Drawing.Point(5, 9)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(33, 13)
        Me._lblAux_3.TabIndex = 0
        Me._lblAux_3.Text = "Z.L.C:"
        '
        'frmControleUltrapassagemDevolucao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btFechar
        Me.ClientSize = New System.Drawing.Size(367, 463)
        Me.ControlBox = false
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.btNovo)
        Me.Controls.Add(Me.btEditar)
        Me.Controls.Add(Me.btExcluir)
        Me.Controls.Add(Me.btSalvar)
        Me.Controls.Add(Me.btFechar)
        Me.Controls.Add(Me.cmdLocalizaReimpressao)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.txtZona)
        Me.Controls.Add(Me.txtLivro)
        Me.Controls.Add(Me.txtConta)
        Me.Controls.Add(Me.txtTa)
        Me.Controls.Add(Me._lblAux_3)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = true
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = false
        Me.MaximumSize = New System.Drawing.Size(383, 502)
        Me.MinimizeBox = false
        Me.MinimumSize = New System.Drawing.Size(383, 502)
        Me.Name = "frmControleUltrapassagemDevolucao"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Controle de Ultrapassagem e Devolução"
        Me.Frame1.ResumeLayout(false)
        Me.Frame1.PerformLayout
        Me.Frame2.ResumeLayout(false)
        CType(Me.lblAux,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Public WithEvents lvwControles As System.Windows.Forms.ListView
End Class
