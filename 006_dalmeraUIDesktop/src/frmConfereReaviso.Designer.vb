<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmConfereReaviso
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
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents opbGrupoB As System.Windows.Forms.RadioButton
	Public WithEvents opbGrupoA As System.Windows.Forms.RadioButton
	Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
	Public WithEvents cmdBuscar As System.Windows.Forms.Button
	Public WithEvents cmdProc As System.Windows.Forms.Button
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents txtBarra As System.Windows.Forms.TextBox
	Public WithEvents txtMesAno As System.Windows.Forms.MaskedTextBox
	Public WithEvents _lblAux_17 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents lblCidade As System.Windows.Forms.Label
	Public WithEvents lblBairro As System.Windows.Forms.Label
	Public WithEvents lblEndereco As System.Windows.Forms.Label
	Public WithEvents lblNomeUC As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _lblAux_5 As System.Windows.Forms.Label
	Public WithEvents _lblAux_6 As System.Windows.Forms.Label
	Public WithEvents lblNumero As System.Windows.Forms.Label
	Public WithEvents lblComplement As System.Windows.Forms.Label
	Public WithEvents lblLote As System.Windows.Forms.Label
	Public WithEvents lblCpf As System.Windows.Forms.Label
	Public WithEvents lblRg As System.Windows.Forms.Label
	Public WithEvents _lblAux_8 As System.Windows.Forms.Label
	Public WithEvents _lblAux_10 As System.Windows.Forms.Label
	Public WithEvents _lblAux_12 As System.Windows.Forms.Label
	Public WithEvents _lblAux_13 As System.Windows.Forms.Label
	Public WithEvents _lblAux_14 As System.Windows.Forms.Label
	Public WithEvents _lblAux_7 As System.Windows.Forms.Label
	Public WithEvents lblUf As System.Windows.Forms.Label
	Public WithEvents lblDistrito As System.Windows.Forms.Label
	Public WithEvents lblCep As System.Windows.Forms.Label
	Public WithEvents lblQuadra As System.Windows.Forms.Label
	Public WithEvents _lblAux_9 As System.Windows.Forms.Label
	Public WithEvents _lblAux_11 As System.Windows.Forms.Label
	Public WithEvents _lblAux_15 As System.Windows.Forms.Label
	Public WithEvents _lblAux_16 As System.Windows.Forms.Label
	Public WithEvents lblSituacao As System.Windows.Forms.Label
	Public WithEvents _lblAux_26 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents lblEstadoReaviso As System.Windows.Forms.Label
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container()
Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
Me.cmdFechar = New System.Windows.Forms.Button()
Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
Me.opbGrupoB = New System.Windows.Forms.RadioButton()
Me.opbGrupoA = New System.Windows.Forms.RadioButton()
Me.cmdBuscar = New System.Windows.Forms.Button()
Me.cmdProc = New System.Windows.Forms.Button()
Me.txtZona = New System.Windows.Forms.TextBox()
Me.txtLivro = New System.Windows.Forms.TextBox()
Me.txtConta = New System.Windows.Forms.TextBox()
Me.txtBarra = New System.Windows.Forms.TextBox()
Me.txtMesAno = New System.Windows.Forms.MaskedTextBox()
Me._lblAux_17 = New System.Windows.Forms.Label()
Me._lblAux_2 = New System.Windows.Forms.Label()
Me._lblAux_1 = New System.Windows.Forms.Label()
Me._lblAux_0 = New System.Windows.Forms.Label()
Me.lblCidade = New System.Windows.Forms.Label()
Me.lblBairro = New System.Windows.Forms.Label()
Me.lblEndereco = New System.Windows.Forms.Label()
Me.lblNomeUC = New System.Windows.Forms.Label()
Me._lblAux_3 = New System.Windows.Forms.Label()
Me._lblAux_4 = New System.Windows.Forms.Label()
Me._lblAux_5 = New System.Windows.Forms.Label()
Me._lblAux_6 = New System.Windows.Forms.Label()
Me.lblNumero = New System.Windows.Forms.Label()
Me.lblComplement = New System.Windows.Forms.Label()
Me.lblLote = New System.Windows.Forms.Label()
Me.lblCpf = New System.Windows.Forms.Label()
Me.lblRg = New System.Windows.Forms.Label()
Me._lblAux_8 = New System.Windows.Forms.Label()
Me._lblAux_10 = New System.Windows.Forms.Label()
Me._lblAux_12 = New System.Windows.Forms.Label()
Me._lblAux_13 = New System.Windows.Forms.Label()
Me._lblAux_14 = New System.Windows.Forms.Label()
Me._lblAux_7 = New System.Windows.Forms.Label()
Me.lblUf = New System.Windows.Forms.Label()
Me.lblDistrito = New System.Windows.Forms.Label()
Me.lblCep = New System.Windows.Forms.Label()
Me.lblQuadra = New System.Windows.Forms.Label()
Me._lblAux_9 = New System.Windows.Forms.Label()
Me._lblAux_11 = New System.Windows.Forms.Label()
Me._lblAux_15 = New System.Windows.Forms.Label()
Me._lblAux_16 = New System.Windows.Forms.Label()
Me.lblSituacao = New System.Windows.Forms.Label()
Me._lblAux_26 = New System.Windows.Forms.Label()
Me.lblEstadoReaviso = New System.Windows.Forms.Label()
Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
Me._fmeAux_0.SuspendLayout()
Me._fmeAux_2.SuspendLayout()
CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'_fmeAux_0
'
Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
Me._fmeAux_0.Controls.Add(Me.cmdFechar)
Me._fmeAux_0.Controls.Add(Me._fmeAux_2)
Me._fmeAux_0.Controls.Add(Me.cmdBuscar)
Me._fmeAux_0.Controls.Add(Me.cmdProc)
Me._fmeAux_0.Controls.Add(Me.txtZona)
Me._fmeAux_0.Controls.Add(Me.txtLivro)
Me._fmeAux_0.Controls.Add(Me.txtConta)
Me._fmeAux_0.Controls.Add(Me.txtBarra)
Me._fmeAux_0.Controls.Add(Me.txtMesAno)
Me._fmeAux_0.Controls.Add(Me._lblAux_17)
Me._fmeAux_0.Controls.Add(Me._lblAux_2)
Me._fmeAux_0.Controls.Add(Me._lblAux_1)
Me._fmeAux_0.Controls.Add(Me._lblAux_0)
Me._fmeAux_0.Controls.Add(Me.lblCidade)
Me._fmeAux_0.Controls.Add(Me.lblBairro)
Me._fmeAux_0.Controls.Add(Me.lblEndereco)
Me._fmeAux_0.Controls.Add(Me.lblNomeUC)
Me._fmeAux_0.Controls.Add(Me._lblAux_3)
Me._fmeAux_0.Controls.Add(Me._lblAux_4)
Me._fmeAux_0.Controls.Add(Me._lblAux_5)
Me._fmeAux_0.Controls.Add(Me._lblAux_6)
Me._fmeAux_0.Controls.Add(Me.lblNumero)
Me._fmeAux_0.Controls.Add(Me.lblComplement)
Me._fmeAux_0.Controls.Add(Me.lblLote)
Me._fmeAux_0.Controls.Add(Me.lblCpf)
Me._fmeAux_0.Controls.Add(Me.lblRg)
Me._fmeAux_0.Controls.Add(Me._lblAux_8)
Me._fmeAux_0.Controls.Add(Me._lblAux_10)
Me._fmeAux_0.Controls.Add(Me._lblAux_12)
Me._fmeAux_0.Controls.Add(Me._lblAux_13)
Me._fmeAux_0.Controls.Add(Me._lblAux_14)
Me._fmeAux_0.Controls.Add(Me._lblAux_7)
Me._fmeAux_0.Controls.Add(Me.lblUf)
Me._fmeAux_0.Controls.Add(Me.lblDistrito)
Me._fmeAux_0.Controls.Add(Me.lblCep)
Me._fmeAux_0.Controls.Add(Me.lblQuadra)
Me._fmeAux_0.Controls.Add(Me._lblAux_9)
Me._fmeAux_0.Controls.Add(Me._lblAux_11)
Me._fmeAux_0.Controls.Add(Me._lblAux_15)
Me._fmeAux_0.Controls.Add(Me._lblAux_16)
Me._fmeAux_0.Controls.Add(Me.lblSituacao)
Me._fmeAux_0.Controls.Add(Me._lblAux_26)
Me._fmeAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
Me._fmeAux_0.Location = New System.Drawing.Point(4, 0)
Me._fmeAux_0.Name = "_fmeAux_0"
Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._fmeAux_0.Size = New System.Drawing.Size(618, 230)
Me._fmeAux_0.TabIndex = 0
Me._fmeAux_0.TabStop = False
Me._fmeAux_0.Text = "Dados Unidade Consumidora"
'
'cmdFechar
'
Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdFechar.Location = New System.Drawing.Point(550, 49)
Me.cmdFechar.Name = "cmdFechar"
Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdFechar.Size = New System.Drawing.Size(60, 25)
Me.cmdFechar.TabIndex = 45
Me.cmdFechar.TabStop = False
Me.cmdFechar.Text = "Fecha&r"
Me.cmdFechar.UseVisualStyleBackColor = False
'
'_fmeAux_2
'
Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
Me._fmeAux_2.Controls.Add(Me.opbGrupoB)
Me._fmeAux_2.Controls.Add(Me.opbGrupoA)
Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
Me._fmeAux_2.Location = New System.Drawing.Point(8, 14)
Me._fmeAux_2.Name = "_fmeAux_2"
Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._fmeAux_2.Size = New System.Drawing.Size(80, 62)
Me._fmeAux_2.TabIndex = 42
Me._fmeAux_2.TabStop = False
'
'opbGrupoB
'
Me.opbGrupoB.BackColor = System.Drawing.SystemColors.Control
Me.opbGrupoB.CausesValidation = False
Me.opbGrupoB.Checked = True
Me.opbGrupoB.Cursor = System.Windows.Forms.Cursors.Default
Me.opbGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
Me.opbGrupoB.Location = New System.Drawing.Point(10, 36)
Me.opbGrupoB.Name = "opbGrupoB"
Me.opbGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.opbGrupoB.Size = New System.Drawing.Size(71, 19)
Me.opbGrupoB.TabIndex = 44
Me.opbGrupoB.TabStop = True
Me.opbGrupoB.Text = "Grupo B"
Me.opbGrupoB.UseVisualStyleBackColor = False
'
'opbGrupoA
'
Me.opbGrupoA.BackColor = System.Drawing.SystemColors.Control
Me.opbGrupoA.CausesValidation = False
Me.opbGrupoA.Cursor = System.Windows.Forms.Cursors.Default
Me.opbGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
Me.opbGrupoA.Location = New System.Drawing.Point(10, 13)
Me.opbGrupoA.Name = "opbGrupoA"
Me.opbGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.opbGrupoA.Size = New System.Drawing.Size(73, 17)
Me.opbGrupoA.TabIndex = 43
Me.opbGrupoA.Text = "Grupo A"
Me.opbGrupoA.UseVisualStyleBackColor = False
'
'cmdBuscar
'
Me.cmdBuscar.BackColor = System.Drawing.SystemColors.Control
Me.cmdBuscar.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdBuscar.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdBuscar.Location = New System.Drawing.Point(478, 49)
Me.cmdBuscar.Name = "cmdBuscar"
Me.cmdBuscar.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdBuscar.Size = New System.Drawing.Size(66, 25)
Me.cmdBuscar.TabIndex = 12
Me.cmdBuscar.Text = "&Filtrar"
Me.cmdBuscar.UseVisualStyleBackColor = False
'
'cmdProc
'
Me.cmdProc.BackColor = System.Drawing.SystemColors.Control
Me.cmdProc.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdProc.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdProc.Location = New System.Drawing.Point(332, 50)
Me.cmdProc.Name = "cmdProc"
Me.cmdProc.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdProc.Size = New System.Drawing.Size(24, 21)
Me.cmdProc.TabIndex = 9
Me.cmdProc.TabStop = False
Me.cmdProc.Text = "..."
Me.cmdProc.UseVisualStyleBackColor = False
'
'txtZona
'
Me.txtZona.AcceptsReturn = True
Me.txtZona.BackColor = System.Drawing.SystemColors.Window
Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtZona.Location = New System.Drawing.Point(134, 50)
Me.txtZona.MaxLength = 3
Me.txtZona.Name = "txtZona"
Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtZona.Size = New System.Drawing.Size(33, 21)
Me.txtZona.TabIndex = 4
Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
'
'txtLivro
'
Me.txtLivro.AcceptsReturn = True
Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtLivro.Location = New System.Drawing.Point(200, 49)
Me.txtLivro.MaxLength = 2
Me.txtLivro.Name = "txtLivro"
Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtLivro.Size = New System.Drawing.Size(25, 21)
Me.txtLivro.TabIndex = 6
Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
'
'txtConta
'
Me.txtConta.AcceptsReturn = True
Me.txtConta.BackColor = System.Drawing.SystemColors.Window
Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtConta.Location = New System.Drawing.Point(277, 50)
Me.txtConta.MaxLength = 6
Me.txtConta.Name = "txtConta"
Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtConta.Size = New System.Drawing.Size(53, 21)
Me.txtConta.TabIndex = 8
Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
'
'txtBarra
'
Me.txtBarra.AcceptsReturn = True
Me.txtBarra.BackColor = System.Drawing.SystemColors.Window
Me.txtBarra.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtBarra.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtBarra.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtBarra.Location = New System.Drawing.Point(166, 16)
Me.txtBarra.MaxLength = 28
Me.txtBarra.Name = "txtBarra"
Me.txtBarra.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtBarra.Size = New System.Drawing.Size(446, 23)
Me.txtBarra.TabIndex = 2
Me.txtBarra.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
'
'txtMesAno
'
Me.txtMesAno.AllowPromptAsInput = False
Me.txtMesAno.Location = New System.Drawing.Point(416, 50)
Me.txtMesAno.Mask = "##/####"
Me.txtMesAno.Name = "txtMesAno"
Me.txtMesAno.Size = New System.Drawing.Size(56, 21)
Me.txtMesAno.TabIndex = 11
'
'_lblAux_17
'
Me._lblAux_17.AutoSize = True
Me._lblAux_17.BackColor = System.Drawing.SystemColors.Control
Me._lblAux_17.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_17.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_17, CType(17, Short))
Me._lblAux_17.Location = New System.Drawing.Point(358, 54)
Me._lblAux_17.Name = "_lblAux_17"
Me._lblAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_17.Size = New System.Drawing.Size(61, 13)
Me._lblAux_17.TabIndex = 10
Me._lblAux_17.Text = "Mês/Ano:"
'
'_lblAux_2
'
Me._lblAux_2.AutoSize = True
Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
Me._lblAux_2.Location = New System.Drawing.Point(231, 54)
Me._lblAux_2.Name = "_lblAux_2"
Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_2.Size = New System.Drawing.Size(43, 13)
Me._lblAux_2.TabIndex = 7
Me._lblAux_2.Text = "Conta:"
Me._lblAux_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'_lblAux_1
'
Me._lblAux_1.AutoSize = True
Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
Me._lblAux_1.Location = New System.Drawing.Point(163, 54)
Me._lblAux_1.Name = "_lblAux_1"
Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_1.Size = New System.Drawing.Size(38, 13)
Me._lblAux_1.TabIndex = 5
Me._lblAux_1.Text = "Livro:"
Me._lblAux_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'_lblAux_0
'
Me._lblAux_0.AutoSize = True
Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
Me._lblAux_0.Location = New System.Drawing.Point(95, 54)
Me._lblAux_0.Name = "_lblAux_0"
Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_0.Size = New System.Drawing.Size(38, 13)
Me._lblAux_0.TabIndex = 3
Me._lblAux_0.Text = "Zona:"
Me._lblAux_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'lblCidade
'
Me.lblCidade.BackColor = System.Drawing.Color.Transparent
Me.lblCidade.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblCidade.Cursor = System.Windows.Forms.Cursors.Default
Me.lblCidade.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblCidade.Location = New System.Drawing.Point(309, 153)
Me.lblCidade.Name = "lblCidade"
Me.lblCidade.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblCidade.Size = New System.Drawing.Size(195, 21)
Me.lblCidade.TabIndex = 24
'
'lblBairro
'
Me.lblBairro.BackColor = System.Drawing.Color.Transparent
Me.lblBairro.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblBairro.Cursor = System.Windows.Forms.Cursors.Default
Me.lblBairro.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblBairro.Location = New System.Drawing.Point(58, 153)
Me.lblBairro.Name = "lblBairro"
Me.lblBairro.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblBairro.Size = New System.Drawing.Size(195, 21)
Me.lblBairro.TabIndex = 22
'
'lblEndereco
'
Me.lblEndereco.BackColor = System.Drawing.Color.Transparent
Me.lblEndereco.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblEndereco.Cursor = System.Windows.Forms.Cursors.Default
Me.lblEndereco.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblEndereco.Location = New System.Drawing.Point(58, 105)
Me.lblEndereco.Name = "lblEndereco"
Me.lblEndereco.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblEndereco.Size = New System.Drawing.Size(419, 21)
Me.lblEndereco.TabIndex = 16
'
'lblNomeUC
'
Me.lblNomeUC.BackColor = System.Drawing.Color.Transparent
Me.lblNomeUC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblNomeUC.Cursor = System.Windows.Forms.Cursors.Default
Me.lblNomeUC.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblNomeUC.Location = New System.Drawing.Point(58, 81)
Me.lblNomeUC.Name = "lblNomeUC"
Me.lblNomeUC.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblNomeUC.Size = New System.Drawing.Size(554, 21)
Me.lblNomeUC.TabIndex = 14
'
'_lblAux_3
'
Me._lblAux_3.AutoSize = True
Me._lblAux_3.BackColor = System.Drawing.Color.Transparent
Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
Me._lblAux_3.Location = New System.Drawing.Point(7, 85)
Me._lblAux_3.Name = "_lblAux_3"
Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_3.Size = New System.Drawing.Size(42, 13)
Me._lblAux_3.TabIndex = 13
Me._lblAux_3.Text = "Nome:"
'
'_lblAux_4
'
Me._lblAux_4.AutoSize = True
Me._lblAux_4.BackColor = System.Drawing.Color.Transparent
Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
Me._lblAux_4.Location = New System.Drawing.Point(7, 109)
Me._lblAux_4.Name = "_lblAux_4"
Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_4.Size = New System.Drawing.Size(62, 13)
Me._lblAux_4.TabIndex = 15
Me._lblAux_4.Text = "Endereço:"
'
'_lblAux_5
'
Me._lblAux_5.AutoSize = True
Me._lblAux_5.BackColor = System.Drawing.Color.Transparent
Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
Me._lblAux_5.Location = New System.Drawing.Point(7, 157)
Me._lblAux_5.Name = "_lblAux_5"
Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_5.Size = New System.Drawing.Size(44, 13)
Me._lblAux_5.TabIndex = 21
Me._lblAux_5.Text = "Bairro:"
'
'_lblAux_6
'
Me._lblAux_6.AutoSize = True
Me._lblAux_6.BackColor = System.Drawing.Color.Transparent
Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
Me._lblAux_6.Location = New System.Drawing.Point(257, 157)
Me._lblAux_6.Name = "_lblAux_6"
Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_6.Size = New System.Drawing.Size(63, 13)
Me._lblAux_6.TabIndex = 23
Me._lblAux_6.Text = "Municipio:"
'
'lblNumero
'
Me.lblNumero.BackColor = System.Drawing.Color.Transparent
Me.lblNumero.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblNumero.Cursor = System.Windows.Forms.Cursors.Default
Me.lblNumero.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblNumero.Location = New System.Drawing.Point(555, 105)
Me.lblNumero.Name = "lblNumero"
Me.lblNumero.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblNumero.Size = New System.Drawing.Size(57, 21)
Me.lblNumero.TabIndex = 18
Me.lblNumero.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'lblComplement
'
Me.lblComplement.BackColor = System.Drawing.Color.Transparent
Me.lblComplement.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblComplement.Cursor = System.Windows.Forms.Cursors.Default
Me.lblComplement.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblComplement.Location = New System.Drawing.Point(58, 129)
Me.lblComplement.Name = "lblComplement"
Me.lblComplement.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblComplement.Size = New System.Drawing.Size(554, 21)
Me.lblComplement.TabIndex = 20
'
'lblLote
'
Me.lblLote.BackColor = System.Drawing.Color.Transparent
Me.lblLote.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblLote.Cursor = System.Windows.Forms.Cursors.Default
Me.lblLote.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblLote.Location = New System.Drawing.Point(555, 153)
Me.lblLote.Name = "lblLote"
Me.lblLote.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblLote.Size = New System.Drawing.Size(57, 21)
Me.lblLote.TabIndex = 26
Me.lblLote.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'lblCpf
'
Me.lblCpf.BackColor = System.Drawing.Color.Transparent
Me.lblCpf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblCpf.Cursor = System.Windows.Forms.Cursors.Default
Me.lblCpf.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblCpf.Location = New System.Drawing.Point(58, 202)
Me.lblCpf.Name = "lblCpf"
Me.lblCpf.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblCpf.Size = New System.Drawing.Size(195, 21)
Me.lblCpf.TabIndex = 36
Me.lblCpf.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'lblRg
'
Me.lblRg.BackColor = System.Drawing.Color.Transparent
Me.lblRg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblRg.Cursor = System.Windows.Forms.Cursors.Default
Me.lblRg.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblRg.Location = New System.Drawing.Point(309, 202)
Me.lblRg.Name = "lblRg"
Me.lblRg.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblRg.Size = New System.Drawing.Size(138, 21)
Me.lblRg.TabIndex = 38
Me.lblRg.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'_lblAux_8
'
Me._lblAux_8.AutoSize = True
Me._lblAux_8.BackColor = System.Drawing.Color.Transparent
Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
Me._lblAux_8.Location = New System.Drawing.Point(7, 133)
Me._lblAux_8.Name = "_lblAux_8"
Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_8.Size = New System.Drawing.Size(66, 13)
Me._lblAux_8.TabIndex = 19
Me._lblAux_8.Text = "Complem.:"
'
'_lblAux_10
'
Me._lblAux_10.AutoSize = True
Me._lblAux_10.BackColor = System.Drawing.Color.Transparent
Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
Me._lblAux_10.Location = New System.Drawing.Point(7, 206)
Me._lblAux_10.Name = "_lblAux_10"
Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_10.Size = New System.Drawing.Size(59, 13)
Me._lblAux_10.TabIndex = 35
Me._lblAux_10.Text = "Cpf/Cnpj:"
'
'_lblAux_12
'
Me._lblAux_12.AutoSize = True
Me._lblAux_12.BackColor = System.Drawing.Color.Transparent
Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
Me._lblAux_12.Location = New System.Drawing.Point(257, 206)
Me._lblAux_12.Name = "_lblAux_12"
Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_12.Size = New System.Drawing.Size(43, 13)
Me._lblAux_12.TabIndex = 37
Me._lblAux_12.Text = "Rg/Ie:"
'
'_lblAux_13
'
Me._lblAux_13.AutoSize = True
Me._lblAux_13.BackColor = System.Drawing.Color.Transparent
Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
Me._lblAux_13.Location = New System.Drawing.Point(513, 109)
Me._lblAux_13.Name = "_lblAux_13"
Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_13.Size = New System.Drawing.Size(54, 13)
Me._lblAux_13.TabIndex = 17
Me._lblAux_13.Text = "Número:"
'
'_lblAux_14
'
Me._lblAux_14.AutoSize = True
Me._lblAux_14.BackColor = System.Drawing.Color.Transparent
Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
Me._lblAux_14.Location = New System.Drawing.Point(509, 157)
Me._lblAux_14.Name = "_lblAux_14"
Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_14.Size = New System.Drawing.Size(35, 13)
Me._lblAux_14.TabIndex = 25
Me._lblAux_14.Text = "Lote:"
'
'_lblAux_7
'
Me._lblAux_7.AutoSize = True
Me._lblAux_7.BackColor = System.Drawing.Color.Transparent
Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
Me._lblAux_7.Location = New System.Drawing.Point(197, 182)
Me._lblAux_7.Name = "_lblAux_7"
Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_7.Size = New System.Drawing.Size(24, 13)
Me._lblAux_7.TabIndex = 29
Me._lblAux_7.Text = "UF:"
'
'lblUf
'
Me.lblUf.BackColor = System.Drawing.Color.Transparent
Me.lblUf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblUf.Cursor = System.Windows.Forms.Cursors.Default
Me.lblUf.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblUf.Location = New System.Drawing.Point(220, 178)
Me.lblUf.Name = "lblUf"
Me.lblUf.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblUf.Size = New System.Drawing.Size(33, 21)
Me.lblUf.TabIndex = 30
Me.lblUf.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'lblDistrito
'
Me.lblDistrito.BackColor = System.Drawing.Color.Transparent
Me.lblDistrito.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblDistrito.Cursor = System.Windows.Forms.Cursors.Default
Me.lblDistrito.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblDistrito.Location = New System.Drawing.Point(309, 178)
Me.lblDistrito.Name = "lblDistrito"
Me.lblDistrito.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblDistrito.Size = New System.Drawing.Size(195, 21)
Me.lblDistrito.TabIndex = 32
'
'lblCep
'
Me.lblCep.BackColor = System.Drawing.Color.Transparent
Me.lblCep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblCep.Cursor = System.Windows.Forms.Cursors.Default
Me.lblCep.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblCep.Location = New System.Drawing.Point(58, 178)
Me.lblCep.Name = "lblCep"
Me.lblCep.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblCep.Size = New System.Drawing.Size(81, 21)
Me.lblCep.TabIndex = 28
Me.lblCep.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'lblQuadra
'
Me.lblQuadra.BackColor = System.Drawing.Color.Transparent
Me.lblQuadra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblQuadra.Cursor = System.Windows.Forms.Cursors.Default
Me.lblQuadra.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblQuadra.Location = New System.Drawing.Point(555, 178)
Me.lblQuadra.Name = "lblQuadra"
Me.lblQuadra.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblQuadra.Size = New System.Drawing.Size(57, 21)
Me.lblQuadra.TabIndex = 34
Me.lblQuadra.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'_lblAux_9
'
Me._lblAux_9.AutoSize = True
Me._lblAux_9.BackColor = System.Drawing.Color.Transparent
Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
Me._lblAux_9.Location = New System.Drawing.Point(7, 182)
Me._lblAux_9.Name = "_lblAux_9"
Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_9.Size = New System.Drawing.Size(31, 13)
Me._lblAux_9.TabIndex = 27
Me._lblAux_9.Text = "Cep:"
'
'_lblAux_11
'
Me._lblAux_11.AutoSize = True
Me._lblAux_11.BackColor = System.Drawing.Color.Transparent
Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
Me._lblAux_11.Location = New System.Drawing.Point(257, 182)
Me._lblAux_11.Name = "_lblAux_11"
Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_11.Size = New System.Drawing.Size(52, 13)
Me._lblAux_11.TabIndex = 31
Me._lblAux_11.Text = "Distrito:"
'
'_lblAux_15
'
Me._lblAux_15.AutoSize = True
Me._lblAux_15.BackColor = System.Drawing.Color.Transparent
Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
Me._lblAux_15.Location = New System.Drawing.Point(509, 182)
Me._lblAux_15.Name = "_lblAux_15"
Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_15.Size = New System.Drawing.Size(51, 13)
Me._lblAux_15.TabIndex = 33
Me._lblAux_15.Text = "Quadra:"
'
'_lblAux_16
'
Me._lblAux_16.AutoSize = True
Me._lblAux_16.BackColor = System.Drawing.Color.Transparent
Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
Me._lblAux_16.Location = New System.Drawing.Point(509, 206)
Me._lblAux_16.Name = "_lblAux_16"
Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_16.Size = New System.Drawing.Size(59, 13)
Me._lblAux_16.TabIndex = 39
Me._lblAux_16.Text = "Situação:"
'
'lblSituacao
'
Me.lblSituacao.BackColor = System.Drawing.Color.Transparent
Me.lblSituacao.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblSituacao.Cursor = System.Windows.Forms.Cursors.Default
Me.lblSituacao.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblSituacao.Location = New System.Drawing.Point(555, 202)
Me.lblSituacao.Name = "lblSituacao"
Me.lblSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblSituacao.Size = New System.Drawing.Size(57, 21)
Me.lblSituacao.TabIndex = 40
Me.lblSituacao.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'_lblAux_26
'
Me._lblAux_26.AutoSize = True
Me._lblAux_26.BackColor = System.Drawing.Color.Transparent
Me._lblAux_26.Cursor = System.Windows.Forms.Cursors.Default
Me._lblAux_26.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblAux.SetIndex(Me._lblAux_26, CType(26, Short))
Me._lblAux_26.Location = New System.Drawing.Point(102, 25)
Me._lblAux_26.Name = "_lblAux_26"
Me._lblAux_26.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._lblAux_26.Size = New System.Drawing.Size(65, 13)
Me._lblAux_26.TabIndex = 1
Me._lblAux_26.Text = "Cód.Barra:"
'
'lblEstadoReaviso
'
Me.lblEstadoReaviso.BackColor = System.Drawing.Color.Transparent
Me.lblEstadoReaviso.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblEstadoReaviso.Cursor = System.Windows.Forms.Cursors.Default
Me.lblEstadoReaviso.Font = New System.Drawing.Font("Tahoma", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblEstadoReaviso.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblEstadoReaviso.Location = New System.Drawing.Point(6, 235)
Me.lblEstadoReaviso.Name = "lblEstadoReaviso"
Me.lblEstadoReaviso.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblEstadoReaviso.Size = New System.Drawing.Size(616, 121)
Me.lblEstadoReaviso.TabIndex = 41
Me.lblEstadoReaviso.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'frmConfereReaviso
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(626, 362)
Me.ControlBox = False
Me.Controls.Add(Me._fmeAux_0)
Me.Controls.Add(Me.lblEstadoReaviso)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
Me.KeyPreview = True
Me.Location = New System.Drawing.Point(3, 22)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmConfereReaviso"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "Confere a situação do reaviso"
Me._fmeAux_0.ResumeLayout(False)
Me._fmeAux_0.PerformLayout()
Me._fmeAux_2.ResumeLayout(False)
CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)

End Sub
#End Region 
End Class
