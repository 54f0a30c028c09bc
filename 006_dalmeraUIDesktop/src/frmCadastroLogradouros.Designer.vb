<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCadastroLogradouros
#Region "Seção de código gerado pelo Windows Form Designer "
	Inherits System.Windows.Forms.Form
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
	Public ToolTip1 As ToolTip

	'Required by the Win Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents txtIdLog As System.Windows.Forms.TextBox
	Public WithEvents txtIdCid As System.Windows.Forms.TextBox
	Public WithEvents txtIdDis As System.Windows.Forms.TextBox
	Public WithEvents txtIdUf As TextBox
	Public WithEvents cmbCidade As ComboBox
	Public WithEvents cmbUf As ComboBox
	Public WithEvents cmbDistrito As ComboBox
	Public WithEvents txtIdBai As TextBox
	Public WithEvents txtCep As TextBox
	Public WithEvents cmbBairro As ComboBox
	Public WithEvents txtLogra As TextBox
	Public WithEvents txtCodigo As TextBox
	Public WithEvents _lblAux_1 As Label
	Public WithEvents _lblAux_2 As Label
	Public WithEvents _lblAux_4 As Label
	Public WithEvents _lblAux_3 As Label
	Public WithEvents _lblAux_5 As Label
	Public WithEvents _lblAux_6 As Label
	Public WithEvents _lblAux_0 As Label
	Public WithEvents fmeDados As GroupBox
	Public WithEvents fmePesquisa As GroupBox
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fmeDados = New System.Windows.Forms.GroupBox()
		Me.txtIdLog = New System.Windows.Forms.TextBox()
		Me.txtIdCid = New System.Windows.Forms.TextBox()
		Me.txtIdDis = New System.Windows.Forms.TextBox()
		Me.txtIdUf = New System.Windows.Forms.TextBox()
		Me.cmbCidade = New System.Windows.Forms.ComboBox()
		Me.cmbUf = New System.Windows.Forms.ComboBox()
		Me.cmbDistrito = New System.Windows.Forms.ComboBox()
		Me.txtIdBai = New System.Windows.Forms.TextBox()
		Me.txtCep = New System.Windows.Forms.TextBox()
		Me.cmbBairro = New System.Windows.Forms.ComboBox()
		Me.txtLogra = New System.Windows.Forms.TextBox()
		Me.txtCodigo = New System.Windows.Forms.TextBox()
		Me._lblAux_1 = New System.Windows.Forms.Label()
		Me._lblAux_2 = New System.Windows.Forms.Label()
		Me._lblAux_4 = New System.Windows.Forms.Label()
		Me._lblAux_3 = New System.Windows.Forms.Label()
		Me._lblAux_5 = New System.Windows.Forms.Label()
		Me._lblAux_6 = New System.Windows.Forms.Label()
		Me._lblAux_0 = New System.Windows.Forms.Label()
		Me.fmePesquisa = New System.Windows.Forms.GroupBox()
		Me.lvwLogradouros = New System.Windows.Forms.ListView()
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.cmdSalvar = New System.Windows.Forms.Button()
		Me.cmdExcluir = New System.Windows.Forms.Button()
		Me.cmdNovo = New System.Windows.Forms.Button()
		Me.cmdSair = New System.Windows.Forms.Button()
		Me.fmeDados.SuspendLayout()
		Me.fmePesquisa.SuspendLayout()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'fmeDados
		'
		Me.fmeDados.BackColor = System.Drawing.SystemColors.Control
		Me.fmeDados.Controls.Add(Me.txtIdLog)
		Me.fmeDados.Controls.Add(Me.txtIdCid)
		Me.fmeDados.Controls.Add(Me.txtIdDis)
		Me.fmeDados.Controls.Add(Me.txtIdUf)
		Me.fmeDados.Controls.Add(Me.cmbCidade)
		Me.fmeDados.Controls.Add(Me.cmbUf)
		Me.fmeDados.Controls.Add(Me.cmbDistrito)
		Me.fmeDados.Controls.Add(Me.txtIdBai)
		Me.fmeDados.Controls.Add(Me.txtCep)
		Me.fmeDados.Controls.Add(Me.cmbBairro)
		Me.fmeDados.Controls.Add(Me.txtLogra)
		Me.fmeDados.Controls.Add(Me.txtCodigo)
		Me.fmeDados.Controls.Add(Me._lblAux_1)
		Me.fmeDados.Controls.Add(Me._lblAux_2)
		Me.fmeDados.Controls.Add(Me._lblAux_4)
		Me.fmeDados.Controls.Add(Me._lblAux_3)
		Me.fmeDados.Controls.Add(Me._lblAux_5)
		Me.fmeDados.Controls.Add(Me._lblAux_6)
		Me.fmeDados.Controls.Add(Me._lblAux_0)
		Me.fmeDados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeDados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeDados.Location = New System.Drawing.Point(8, 397)
		Me.fmeDados.Name = "fmeDados"
		Me.fmeDados.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeDados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeDados.Size = New System.Drawing.Size(896, 141)
		Me.fmeDados.TabIndex = 6
		Me.fmeDados.TabStop = False
		'
		'txtIdLog
		'
		Me.txtIdLog.AcceptsReturn = True
		Me.txtIdLog.BackColor = System.Drawing.SystemColors.Control
		Me.txtIdLog.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdLog.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdLog.Location = New System.Drawing.Point(57, 116)
		Me.txtIdLog.MaxLength = 11
		Me.txtIdLog.Name = "txtIdLog"
		Me.txtIdLog.ReadOnly = True
		Me.txtIdLog.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdLog.Size = New System.Drawing.Size(99, 21)
		Me.txtIdLog.TabIndex = 22
		Me.txtIdLog.TabStop = False
		Me.txtIdLog.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtIdCid
		'
		Me.txtIdCid.AcceptsReturn = True
		Me.txtIdCid.BackColor = System.Drawing.SystemColors.Control
		Me.txtIdCid.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdCid.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdCid.Location = New System.Drawing.Point(56, 43)
		Me.txtIdCid.MaxLength = 11
		Me.txtIdCid.Name = "txtIdCid"
		Me.txtIdCid.ReadOnly = True
		Me.txtIdCid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdCid.Size = New System.Drawing.Size(99, 21)
		Me.txtIdCid.TabIndex = 13
		Me.txtIdCid.TabStop = False
		Me.txtIdCid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtIdDis
		'
		Me.txtIdDis.AcceptsReturn = True
		Me.txtIdDis.BackColor = System.Drawing.SystemColors.Control
		Me.txtIdDis.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdDis.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdDis.Location = New System.Drawing.Point(56, 67)
		Me.txtIdDis.MaxLength = 11
		Me.txtIdDis.Name = "txtIdDis"
		Me.txtIdDis.ReadOnly = True
		Me.txtIdDis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdDis.Size = New System.Drawing.Size(99, 21)
		Me.txtIdDis.TabIndex = 16
		Me.txtIdDis.TabStop = False
		Me.txtIdDis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtIdUf
		'
		Me.txtIdUf.AcceptsReturn = True
		Me.txtIdUf.BackColor = System.Drawing.SystemColors.Control
		Me.txtIdUf.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdUf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdUf.Location = New System.Drawing.Point(741, 19)
		Me.txtIdUf.MaxLength = 11
		Me.txtIdUf.Name = "txtIdUf"
		Me.txtIdUf.ReadOnly = True
		Me.txtIdUf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdUf.Size = New System.Drawing.Size(99, 21)
		Me.txtIdUf.TabIndex = 10
		Me.txtIdUf.TabStop = False
		Me.txtIdUf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cmbCidade
		'
		Me.cmbCidade.BackColor = System.Drawing.SystemColors.Window
		Me.cmbCidade.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbCidade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbCidade.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbCidade.Location = New System.Drawing.Point(158, 43)
		Me.cmbCidade.Name = "cmbCidade"
		Me.cmbCidade.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbCidade.Size = New System.Drawing.Size(734, 21)
		Me.cmbCidade.TabIndex = 14
		'
		'cmbUf
		'
		Me.cmbUf.BackColor = System.Drawing.SystemColors.Window
		Me.cmbUf.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbUf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbUf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbUf.Items.AddRange(New Object() {"AC", "AL", "AP", "AM", "BA", "CE", "DF", "ES", "GO", "MA", "MT", "MS", "MG", "PA", "PB", "PR", "PE", "PI", "RJ", "RN", "RS", "RO", "RR", "SC", "SP", "SE", "TO"})
		Me.cmbUf.Location = New System.Drawing.Point(843, 19)
		Me.cmbUf.Name = "cmbUf"
		Me.cmbUf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbUf.Size = New System.Drawing.Size(49, 21)
		Me.cmbUf.TabIndex = 11
		'
		'cmbDistrito
		'
		Me.cmbDistrito.BackColor = System.Drawing.SystemColors.Window
		Me.cmbDistrito.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbDistrito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbDistrito.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbDistrito.Location = New System.Drawing.Point(158, 67)
		Me.cmbDistrito.Name = "cmbDistrito"
		Me.cmbDistrito.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbDistrito.Size = New System.Drawing.Size(734, 21)
		Me.cmbDistrito.TabIndex = 17
		'
		'txtIdBai
		'
		Me.txtIdBai.AcceptsReturn = True
		Me.txtIdBai.BackColor = System.Drawing.SystemColors.Control
		Me.txtIdBai.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdBai.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdBai.Location = New System.Drawing.Point(56, 91)
		Me.txtIdBai.MaxLength = 11
		Me.txtIdBai.Name = "txtIdBai"
		Me.txtIdBai.ReadOnly = True
		Me.txtIdBai.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdBai.Size = New System.Drawing.Size(99, 21)
		Me.txtIdBai.TabIndex = 19
		Me.txtIdBai.TabStop = False
		Me.txtIdBai.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtCep
		'
		Me.txtCep.AcceptsReturn = True
		Me.txtCep.BackColor = System.Drawing.SystemColors.Window
		Me.txtCep.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCep.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCep.Location = New System.Drawing.Point(827, 116)
		Me.txtCep.MaxLength = 9
		Me.txtCep.Name = "txtCep"
		Me.txtCep.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCep.Size = New System.Drawing.Size(65, 21)
		Me.txtCep.TabIndex = 25
		Me.txtCep.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'cmbBairro
		'
		Me.cmbBairro.BackColor = System.Drawing.SystemColors.Window
		Me.cmbBairro.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbBairro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbBairro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbBairro.Location = New System.Drawing.Point(158, 91)
		Me.cmbBairro.Name = "cmbBairro"
		Me.cmbBairro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbBairro.Size = New System.Drawing.Size(734, 21)
		Me.cmbBairro.TabIndex = 20
		'
		'txtLogra
		'
		Me.txtLogra.AcceptsReturn = True
		Me.txtLogra.BackColor = System.Drawing.SystemColors.Window
		Me.txtLogra.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLogra.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLogra.Location = New System.Drawing.Point(158, 116)
		Me.txtLogra.MaxLength = 60
		Me.txtLogra.Name = "txtLogra"
		Me.txtLogra.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLogra.Size = New System.Drawing.Size(504, 21)
		Me.txtLogra.TabIndex = 23
		'
		'txtCodigo
		'
		Me.txtCodigo.AcceptsReturn = True
		Me.txtCodigo.BackColor = System.Drawing.SystemColors.Control
		Me.txtCodigo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCodigo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCodigo.Location = New System.Drawing.Point(56, 19)
		Me.txtCodigo.MaxLength = 15
		Me.txtCodigo.Name = "txtCodigo"
		Me.txtCodigo.ReadOnly = True
		Me.txtCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCodigo.Size = New System.Drawing.Size(99, 21)
		Me.txtCodigo.TabIndex = 8
		Me.txtCodigo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(6, 47)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(48, 13)
		Me._lblAux_1.TabIndex = 12
		Me._lblAux_1.Text = "Cidade:"
		'
		'_lblAux_2
		'
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(6, 71)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(52, 13)
		Me._lblAux_2.TabIndex = 15
		Me._lblAux_2.Text = "Distrito:"
		'
		'_lblAux_4
		'
		Me._lblAux_4.AutoSize = True
		Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
		Me._lblAux_4.Location = New System.Drawing.Point(6, 95)
		Me._lblAux_4.Name = "_lblAux_4"
		Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_4.Size = New System.Drawing.Size(44, 13)
		Me._lblAux_4.TabIndex = 18
		Me._lblAux_4.Text = "Bairro:"
		'
		'_lblAux_3
		'
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(714, 23)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(30, 13)
		Me._lblAux_3.TabIndex = 9
		Me._lblAux_3.Text = "U.F.:"
		'
		'_lblAux_5
		'
		Me._lblAux_5.AutoSize = True
		Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
		Me._lblAux_5.Location = New System.Drawing.Point(800, 120)
		Me._lblAux_5.Name = "_lblAux_5"
		Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_5.Size = New System.Drawing.Size(30, 13)
		Me._lblAux_5.TabIndex = 24
		Me._lblAux_5.Text = "CEP:"
		'
		'_lblAux_6
		'
		Me._lblAux_6.AutoSize = True
		Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
		Me._lblAux_6.Location = New System.Drawing.Point(5, 120)
		Me._lblAux_6.Name = "_lblAux_6"
		Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_6.Size = New System.Drawing.Size(32, 13)
		Me._lblAux_6.TabIndex = 21
		Me._lblAux_6.Text = "Rua:"
		'
		'_lblAux_0
		'
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(6, 23)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(48, 13)
		Me._lblAux_0.TabIndex = 7
		Me._lblAux_0.Text = "Código:"
		'
		'fmePesquisa
		'
		Me.fmePesquisa.BackColor = System.Drawing.SystemColors.Control
		Me.fmePesquisa.Controls.Add(Me.lvwLogradouros)
		Me.fmePesquisa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmePesquisa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmePesquisa.Location = New System.Drawing.Point(8, 0)
		Me.fmePesquisa.Name = "fmePesquisa"
		Me.fmePesquisa.Padding = New System.Windows.Forms.Padding(0)
		Me.fmePesquisa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmePesquisa.Size = New System.Drawing.Size(896, 360)
		Me.fmePesquisa.TabIndex = 0
		Me.fmePesquisa.TabStop = False
		Me.fmePesquisa.Text = "Logradouros Cadastrados"
		'
		'lvwLogradouros
		'
		Me.lvwLogradouros.BackColor = System.Drawing.SystemColors.Window
		Me.lvwLogradouros.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwLogradouros.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwLogradouros.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwLogradouros.FullRowSelect = True
		Me.lvwLogradouros.GridLines = True
		Me.lvwLogradouros.HideSelection = False
		Me.lvwLogradouros.Location = New System.Drawing.Point(9, 17)
		Me.lvwLogradouros.Name = "lvwLogradouros"
		Me.lvwLogradouros.Size = New System.Drawing.Size(879, 328)
		Me.lvwLogradouros.TabIndex = 3
		Me.lvwLogradouros.UseCompatibleStateImageBehavior = False
		Me.lvwLogradouros.View = System.Windows.Forms.View.Details
		'
		'cmdSalvar
		'
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Location = New System.Drawing.Point(683, 366)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
		Me.cmdSalvar.TabIndex = 8
		Me.cmdSalvar.Text = "&Salvar"
		Me.cmdSalvar.UseVisualStyleBackColor = False
		'
		'cmdExcluir
		'
		Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExcluir.Location = New System.Drawing.Point(756, 366)
		Me.cmdExcluir.Name = "cmdExcluir"
		Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExcluir.Size = New System.Drawing.Size(73, 25)
		Me.cmdExcluir.TabIndex = 9
		Me.cmdExcluir.Text = "E&xcluir"
		Me.cmdExcluir.UseVisualStyleBackColor = False
		'
		'cmdNovo
		'
		Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNovo.Location = New System.Drawing.Point(610, 366)
		Me.cmdNovo.Name = "cmdNovo"
		Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNovo.Size = New System.Drawing.Size(73, 25)
		Me.cmdNovo.TabIndex = 7
		Me.cmdNovo.Text = "&Novo"
		Me.cmdNovo.UseVisualStyleBackColor = False
		'
		'cmdSair
		'
		Me.cmdSair.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSair.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdSair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSair.Location = New System.Drawing.Point(829, 366)
		Me.cmdSair.Name = "cmdSair"
		Me.cmdSair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSair.Size = New System.Drawing.Size(73, 25)
		Me.cmdSair.TabIndex = 10
		Me.cmdSair.Text = "&Fechar"
		Me.cmdSair.UseVisualStyleBackColor = False
		'
		'frmCadastroLogradouros
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(908, 543)
		Me.ControlBox = False
		Me.Controls.Add(Me.cmdSalvar)
		Me.Controls.Add(Me.cmdExcluir)
		Me.Controls.Add(Me.cmdNovo)
		Me.Controls.Add(Me.cmdSair)
		Me.Controls.Add(Me.fmeDados)
		Me.Controls.Add(Me.fmePesquisa)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(101, 272)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(924, 582)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(924, 582)
		Me.Name = "frmCadastroLogradouros"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Cadastro de Logradouros"
		Me.fmeDados.ResumeLayout(False)
		Me.fmeDados.PerformLayout()
		Me.fmePesquisa.ResumeLayout(False)
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents lvwLogradouros As System.Windows.Forms.ListView
    Public WithEvents cmdSalvar As System.Windows.Forms.Button
    Public WithEvents cmdExcluir As System.Windows.Forms.Button
    Public WithEvents cmdNovo As System.Windows.Forms.Button
    Public WithEvents cmdSair As System.Windows.Forms.Button
#End Region
End Class
