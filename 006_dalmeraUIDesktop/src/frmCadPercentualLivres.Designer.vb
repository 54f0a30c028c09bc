<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadPercentualLivres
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
	Public WithEvents txtTextoRef As System.Windows.Forms.TextBox
	Public WithEvents txtValor As System.Windows.Forms.TextBox
	Public WithEvents cmbCodigo As System.Windows.Forms.ComboBox
	Public WithEvents cmbDecricao As System.Windows.Forms.ComboBox
	Public WithEvents dtpFatur As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpRefer As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_5 As System.Windows.Forms.Label
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents cmdNovo As System.Windows.Forms.Button
	Public WithEvents cmdEditar As System.Windows.Forms.Button
	Public WithEvents cmdExcluir As System.Windows.Forms.Button
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdLocalizaZlc As System.Windows.Forms.Button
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
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadPercentualLivres))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.txtTextoRef = New System.Windows.Forms.TextBox()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.cmbCodigo = New System.Windows.Forms.ComboBox()
        Me.cmbDecricao = New System.Windows.Forms.ComboBox()
        Me.dtpFatur = New System.Windows.Forms.DateTimePicker()
        Me.dtpRefer = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.cmdNovo = New System.Windows.Forms.Button()
        Me.cmdEditar = New System.Windows.Forms.Button()
        Me.cmdExcluir = New System.Windows.Forms.Button()
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdLocalizaZlc = New System.Windows.Forms.Button()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.txtTa = New System.Windows.Forms.TextBox()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.txtTextoRef)
        Me.Frame1.Controls.Add(Me.txtValor)
        Me.Frame1.Controls.Add(Me.cmbCodigo)
        Me.Frame1.Controls.Add(Me.cmbDecricao)
        Me.Frame1.Controls.Add(Me.dtpFatur)
        Me.Frame1.Controls.Add(Me.dtpRefer)
        Me.Frame1.Controls.Add(Me._lblAux_5)
        Me.Frame1.Controls.Add(Me._lblAux_4)
        Me.Frame1.Controls.Add(Me._lblAux_0)
        Me.Frame1.Controls.Add(Me._lblAux_2)
        Me.Frame1.Controls.Add(Me._lblAux_1)
        Me.Frame1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(3, 354)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(361, 114)
        Me.Frame1.TabIndex = 14
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Dados"
        '
        'txtTextoRef
        '
        Me.txtTextoRef.AcceptsReturn = True
        Me.txtTextoRef.BackColor = System.Drawing.SystemColors.Window
        Me.txtTextoRef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTextoRef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTextoRef.Location = New System.Drawing.Point(96, 88)
        Me.txtTextoRef.MaxLength = 0
        Me.txtTextoRef.Name = "txtTextoRef"
        Me.txtTextoRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTextoRef.Size = New System.Drawing.Size(254, 24)
        Me.txtTextoRef.TabIndex = 25
        Me.txtTextoRef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValor
        '
        Me.txtValor.AcceptsReturn = True
        Me.txtValor.BackColor = System.Drawing.SystemColors.Window
        Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.Location = New System.Drawing.Point(96, 64)
        Me.txtValor.MaxLength = 0
        Me.txtValor.Name = "txtValor"
        Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValor.Size = New System.Drawing.Size(254, 24)
        Me.txtValor.TabIndex = 23
        Me.txtValor.Text = "0"
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbCodigo
        '
        Me.cmbCodigo.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCodigo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCodigo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cmbCodigo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCodigo.Location = New System.Drawing.Point(96, 14)
        Me.cmbCodigo.Name = "cmbCodigo"
        Me.cmbCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCodigo.Size = New System.Drawing.Size(85, 21)
        Me.cmbCodigo.TabIndex = 16
        Me.cmbCodigo.Text = "cmbCodigo"
        '
        'cmbDecricao
        '
        Me.cmbDecricao.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDecricao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDecricao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDecricao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDecricao.Location = New System.Drawing.Point(187, 14)
        Me.cmbDecricao.Name = "cmbDecricao"
        Me.cmbDecricao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDecricao.Size = New System.Drawing.Size(164, 25)
        Me.cmbDecricao.TabIndex = 17
        '
        'dtpFatur
        '
        Me.dtpFatur.CustomFormat = "MM/yyyy"
        Me.dtpFatur.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFatur.Location = New System.Drawing.Point(96, 39)
        Me.dtpFatur.Name = "dtpFatur"
        Me.dtpFatur.Size = New System.Drawing.Size(85, 24)
        Me.dtpFatur.TabIndex = 19
        '
        'dtpRefer
        '
        Me.dtpRefer.CustomFormat = "MM/yyyy"
        Me.dtpRefer.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpRefer.Location = New System.Drawing.Point(266, 39)
        Me.dtpRefer.Name = "dtpRefer"
        Me.dtpRefer.Size = New System.Drawing.Size(84, 24)
        Me.dtpRefer.TabIndex = 21
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(8, 92)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(53, 17)
        Me._lblAux_5.TabIndex = 24
        Me._lblAux_5.Text = "Texto:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(187, 43)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(85, 17)
        Me._lblAux_4.TabIndex = 20
        Me._lblAux_4.Text = "Referência:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(8, 43)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(103, 17)
        Me._lblAux_0.TabIndex = 18
        Me._lblAux_0.Text = "Faturamento:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(8, 68)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(49, 17)
        Me._lblAux_2.TabIndex = 22
        Me._lblAux_2.Text = "Valor:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(9, 17)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(43, 17)
        Me._lblAux_1.TabIndex = 15
        Me._lblAux_1.Text = "Tipo:"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.mfgDados)
        Me.Frame2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(3, 51)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(361, 265)
        Me.Frame2.TabIndex = 7
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Percentuais"
        '
        'mfgDados
        '
        Me.mfgDados.Location = New System.Drawing.Point(6, 16)
        Me.mfgDados.Name = "mfgDados"
        Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDados.Size = New System.Drawing.Size(436, 301)
        Me.mfgDados.TabIndex = 8
        '
        'cmdNovo
        '
        Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNovo.Location = New System.Drawing.Point(3, 323)
        Me.cmdNovo.Name = "cmdNovo"
        Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNovo.Size = New System.Drawing.Size(73, 25)
        Me.cmdNovo.TabIndex = 9
        Me.cmdNovo.Text = "&Novo"
        Me.cmdNovo.UseVisualStyleBackColor = False
        '
        'cmdEditar
        '
        Me.cmdEditar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditar.Location = New System.Drawing.Point(75, 323)
        Me.cmdEditar.Name = "cmdEditar"
        Me.cmdEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditar.Size = New System.Drawing.Size(73, 25)
        Me.cmdEditar.TabIndex = 10
        Me.cmdEditar.Text = "&Editar"
        Me.cmdEditar.UseVisualStyleBackColor = False
        '
        'cmdExcluir
        '
        Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcluir.Location = New System.Drawing.Point(147, 323)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcluir.Size = New System.Drawing.Size(73, 25)
        Me.cmdExcluir.TabIndex = 11
        Me.cmdExcluir.Text = "E&xcluir"
        Me.cmdExcluir.UseVisualStyleBackColor = False
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Location = New System.Drawing.Point(219, 323)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
        Me.cmdSalvar.TabIndex = 12
        Me.cmdSalvar.Text = "&Salvar"
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(291, 323)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 13
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdLocalizaZlc
        '
        Me.cmdLocalizaZlc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizaZlc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizaZlc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizaZlc.Location = New System.Drawing.Point(173, 3)
        Me.cmdLocalizaZlc.Name = "cmdLocalizaZlc"
        Me.cmdLocalizaZlc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizaZlc.Size = New System.Drawing.Size(25, 20)
        Me.cmdLocalizaZlc.TabIndex = 4
        Me.cmdLocalizaZlc.Text = "..."
        Me.cmdLocalizaZlc.UseVisualStyleBackColor = False
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = True
        Me.txtNome.BackColor = System.Drawing.SystemColors.Control
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Location = New System.Drawing.Point(3, 27)
        Me.txtNome.MaxLength = 0
        Me.txtNome.Name = "txtNome"
        Me.txtNome.ReadOnly = True
        Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNome.Size = New System.Drawing.Size(361, 24)
        Me.txtNome.TabIndex = 6
        Me.txtNome.TabStop = False
        Me.txtNome.Tag = "consum"
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(43, 3)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.ReadOnly = True
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(38, 24)
        Me.txtZona.TabIndex = 1
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(83, 3)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.ReadOnly = True
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(29, 24)
        Me.txtLivro.TabIndex = 2
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(115, 3)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.ReadOnly = True
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(57, 24)
        Me.txtConta.TabIndex = 3
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTa
        '
        Me.txtTa.AcceptsReturn = True
        Me.txtTa.BackColor = System.Drawing.SystemColors.Control
        Me.txtTa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTa.ForeColor = System.Drawing.Color.Black
        Me.txtTa.Location = New System.Drawing.Point(306, 3)
        Me.txtTa.MaxLength = 0
        Me.txtTa.Name = "txtTa"
        Me.txtTa.ReadOnly = True
        Me.txtTa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTa.Size = New System.Drawing.Size(57, 24)
        Me.txtTa.TabIndex = 5
        Me.txtTa.TabStop = False
        Me.txtTa.Tag = "consum"
        Me.txtTa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_3
        '
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(6, 7)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(33, 13)
        Me._lblAux_3.TabIndex = 0
        Me._lblAux_3.Text = "Z.L.C:"
        '
        'frmCadPercentualLivres
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdFechar
        Me.ClientSize = New System.Drawing.Size(367, 463)
        Me.ControlBox = False
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.cmdNovo)
        Me.Controls.Add(Me.cmdEditar)
        Me.Controls.Add(Me.cmdExcluir)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdLocalizaZlc)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.txtZona)
        Me.Controls.Add(Me.txtLivro)
        Me.Controls.Add(Me.txtConta)
        Me.Controls.Add(Me.txtTa)
        Me.Controls.Add(Me._lblAux_3)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(385, 510)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(385, 510)
        Me.Name = "frmCadPercentualLivres"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro % Descontos Livres"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
