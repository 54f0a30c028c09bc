Partial Class frmCadastroBancos
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroBancos))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdLocdeb = New System.Windows.Forms.Button()
		Me.cmdLocCred = New System.Windows.Forms.Button()
		Me.cmdLimpardeb = New System.Windows.Forms.Button()
		Me.cmdLimparcred = New System.Windows.Forms.Button()
		Me.fmePesquisa = New System.Windows.Forms.GroupBox()
		Me.lvwBancos = New System.Windows.Forms.ListView()
		Me.fmeCadastro = New System.Windows.Forms.GroupBox()
		Me.txtcodcred = New System.Windows.Forms.TextBox()
		Me.txtcoddeb = New System.Windows.Forms.TextBox()
		Me.mskcep = New System.Windows.Forms.MaskedTextBox()
		Me.chkComercio = New System.Windows.Forms.CheckBox()
		Me.chkAtivo = New System.Windows.Forms.CheckBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cmdLocalizar = New System.Windows.Forms.Button()
		Me.cmdNovo = New System.Windows.Forms.Button()
		Me.cmdExcluir = New System.Windows.Forms.Button()
		Me.cmdSair = New System.Windows.Forms.Button()
		Me.cmdSalvar = New System.Windows.Forms.Button()
		Me.txtDddTel = New System.Windows.Forms.TextBox()
		Me.chkDebito = New System.Windows.Forms.CheckBox()
		Me.txtNmArqExtensao = New System.Windows.Forms.TextBox()
		Me.txtNmArquivo = New System.Windows.Forms.TextBox()
		Me.txtSequencial = New System.Windows.Forms.TextBox()
		Me.txtBanId = New System.Windows.Forms.TextBox()
		Me.txtAgencia = New System.Windows.Forms.TextBox()
		Me.txtNmBco = New System.Windows.Forms.TextBox()
		Me.txtEndereco = New System.Windows.Forms.TextBox()
		Me.txtBairro = New System.Windows.Forms.TextBox()
		Me.txtCidade = New System.Windows.Forms.TextBox()
		Me.txtUf = New System.Windows.Forms.TextBox()
		Me.txtTelefone = New System.Windows.Forms.TextBox()
		Me.txtNrBco = New System.Windows.Forms.TextBox()
		Me.txtConvenio = New System.Windows.Forms.TextBox()
		Me.fmeAuxiliar = New System.Windows.Forms.GroupBox()
		Me._txtB04_13 = New System.Windows.Forms.TextBox()
		Me._txtB04_12 = New System.Windows.Forms.TextBox()
		Me._txtB04_11 = New System.Windows.Forms.TextBox()
		Me._txtB04_10 = New System.Windows.Forms.TextBox()
		Me._txtB04_9 = New System.Windows.Forms.TextBox()
		Me._txtB04_8 = New System.Windows.Forms.TextBox()
		Me._txtB04_7 = New System.Windows.Forms.TextBox()
		Me._txtB04_6 = New System.Windows.Forms.TextBox()
		Me._txtB04_5 = New System.Windows.Forms.TextBox()
		Me._txtB04_4 = New System.Windows.Forms.TextBox()
		Me._txtB04_3 = New System.Windows.Forms.TextBox()
		Me._txtB04_2 = New System.Windows.Forms.TextBox()
		Me._txtB04_1 = New System.Windows.Forms.TextBox()
		Me._txtB04_0 = New System.Windows.Forms.TextBox()
		Me._lblAux_18 = New System.Windows.Forms.Label()
		Me._lblAux_17 = New System.Windows.Forms.Label()
		Me._lblAux_16 = New System.Windows.Forms.Label()
		Me._lblAux_15 = New System.Windows.Forms.Label()
		Me._lblAux_14 = New System.Windows.Forms.Label()
		Me._lblAux_11 = New System.Windows.Forms.Label()
		Me._lblAux_13 = New System.Windows.Forms.Label()
		Me._lblAux_12 = New System.Windows.Forms.Label()
		Me._lblAux_0 = New System.Windows.Forms.Label()
		Me._lblAux_2 = New System.Windows.Forms.Label()
		Me._lblAux_3 = New System.Windows.Forms.Label()
		Me._lblAux_4 = New System.Windows.Forms.Label()
		Me._lblAux_5 = New System.Windows.Forms.Label()
		Me._lblAux_9 = New System.Windows.Forms.Label()
		Me._lblAux_6 = New System.Windows.Forms.Label()
		Me._lblAux_8 = New System.Windows.Forms.Label()
		Me._lblAux_10 = New System.Windows.Forms.Label()
		Me._lblAux_1 = New System.Windows.Forms.Label()
		Me._lblAux_7 = New System.Windows.Forms.Label()
		Me.chkContabiliza = New System.Windows.Forms.CheckBox()
		Me.mskContaDebito = New System.Windows.Forms.MaskedTextBox()
		Me.mskContaCredito = New System.Windows.Forms.MaskedTextBox()
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.txtB04 = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.fmePesquisa.SuspendLayout()
		Me.fmeCadastro.SuspendLayout()
		Me.fmeAuxiliar.SuspendLayout()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtB04, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdLocdeb
		'
		Me.cmdLocdeb.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocdeb.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocdeb.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdLocdeb.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocdeb.Image = CType(resources.GetObject("cmdLocdeb.Image"), System.Drawing.Image)
		Me.cmdLocdeb.Location = New System.Drawing.Point(108, 175)
		Me.cmdLocdeb.Name = "cmdLocdeb"
		Me.cmdLocdeb.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocdeb.Size = New System.Drawing.Size(26, 25)
		Me.cmdLocdeb.TabIndex = 30
		Me.cmdLocdeb.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmdLocdeb, " Pesquisa agrupamento")
		Me.cmdLocdeb.UseVisualStyleBackColor = False
		'
		'cmdLocCred
		'
		Me.cmdLocCred.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocCred.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocCred.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdLocCred.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocCred.Image = CType(resources.GetObject("cmdLocCred.Image"), System.Drawing.Image)
		Me.cmdLocCred.Location = New System.Drawing.Point(108, 202)
		Me.cmdLocCred.Name = "cmdLocCred"
		Me.cmdLocCred.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocCred.Size = New System.Drawing.Size(26, 25)
		Me.cmdLocCred.TabIndex = 34
		Me.cmdLocCred.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmdLocCred, " Pesquisa agrupamento")
		Me.cmdLocCred.UseVisualStyleBackColor = False
		'
		'cmdLimpardeb
		'
		Me.cmdLimpardeb.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLimpardeb.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLimpardeb.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdLimpardeb.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLimpardeb.Image = My.Resources.Resources.remove_min
		Me.cmdLimpardeb.Location = New System.Drawing.Point(135, 175)
		Me.cmdLimpardeb.Name = "cmdLimpardeb"
		Me.cmdLimpardeb.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLimpardeb.Size = New System.Drawing.Size(26, 25)
		Me.cmdLimpardeb.TabIndex = 31
		Me.cmdLimpardeb.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLimpardeb.UseVisualStyleBackColor = False
		'
		'cmdLimparcred
		'
		Me.cmdLimparcred.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLimparcred.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLimparcred.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdLimparcred.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLimparcred.Image = My.Resources.Resources.remove_min
		Me.cmdLimparcred.Location = New System.Drawing.Point(135, 202)
		Me.cmdLimparcred.Name = "cmdLimparcred"
		Me.cmdLimparcred.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLimparcred.Size = New System.Drawing.Size(26, 25)
		Me.cmdLimparcred.TabIndex = 35
		Me.cmdLimparcred.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLimparcred.UseVisualStyleBackColor = False
		'
		'fmePesquisa
		'
		Me.fmePesquisa.BackColor = System.Drawing.SystemColors.Control
		Me.fmePesquisa.Controls.Add(Me.lvwBancos)
		Me.fmePesquisa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmePesquisa.Location = New System.Drawing.Point(12, 3)
		Me.fmePesquisa.Name = "fmePesquisa"
		Me.fmePesquisa.Padding = New System.Windows.Forms.Padding(0)
		Me.fmePesquisa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmePesquisa.Size = New System.Drawing.Size(422, 410)
		Me.fmePesquisa.TabIndex = 56
		Me.fmePesquisa.TabStop = False
		'
		'lvwBancos
		'
		Me.lvwBancos.BackColor = System.Drawing.SystemColors.Window
		Me.lvwBancos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwBancos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwBancos.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwBancos.FullRowSelect = True
		Me.lvwBancos.GridLines = True
		Me.lvwBancos.HideSelection = False
		Me.lvwBancos.Location = New System.Drawing.Point(8, 14)
		Me.lvwBancos.Name = "lvwBancos"
		Me.lvwBancos.Size = New System.Drawing.Size(411, 387)
		Me.lvwBancos.TabIndex = 3
		Me.lvwBancos.UseCompatibleStateImageBehavior = False
		Me.lvwBancos.View = System.Windows.Forms.View.Details
		'
		'fmeCadastro
		'
		Me.fmeCadastro.BackColor = System.Drawing.SystemColors.Control
		Me.fmeCadastro.Controls.Add(Me.txtcodcred)
		Me.fmeCadastro.Controls.Add(Me.txtcoddeb)
		Me.fmeCadastro.Controls.Add(Me.cmdLimparcred)
		Me.fmeCadastro.Controls.Add(Me.cmdLocCred)
		Me.fmeCadastro.Controls.Add(Me.cmdLimpardeb)
		Me.fmeCadastro.Controls.Add(Me.cmdLocdeb)
		Me.fmeCadastro.Controls.Add(Me.mskcep)
		Me.fmeCadastro.Controls.Add(Me.chkComercio)
		Me.fmeCadastro.Controls.Add(Me.chkAtivo)
		Me.fmeCadastro.Controls.Add(Me.Label2)
		Me.fmeCadastro.Controls.Add(Me.Label1)
		Me.fmeCadastro.Controls.Add(Me.cmdLocalizar)
		Me.fmeCadastro.Controls.Add(Me.cmdNovo)
		Me.fmeCadastro.Controls.Add(Me.cmdExcluir)
		Me.fmeCadastro.Controls.Add(Me.cmdSair)
		Me.fmeCadastro.Controls.Add(Me.cmdSalvar)
		Me.fmeCadastro.Controls.Add(Me.txtDddTel)
		Me.fmeCadastro.Controls.Add(Me.chkDebito)
		Me.fmeCadastro.Controls.Add(Me.txtNmArqExtensao)
		Me.fmeCadastro.Controls.Add(Me.txtNmArquivo)
		Me.fmeCadastro.Controls.Add(Me.txtSequencial)
		Me.fmeCadastro.Controls.Add(Me.txtBanId)
		Me.fmeCadastro.Controls.Add(Me.txtAgencia)
		Me.fmeCadastro.Controls.Add(Me.txtNmBco)
		Me.fmeCadastro.Controls.Add(Me.txtEndereco)
		Me.fmeCadastro.Controls.Add(Me.txtBairro)
		Me.fmeCadastro.Controls.Add(Me.txtCidade)
		Me.fmeCadastro.Controls.Add(Me.txtUf)
		Me.fmeCadastro.Controls.Add(Me.txtTelefone)
		Me.fmeCadastro.Controls.Add(Me.txtNrBco)
		Me.fmeCadastro.Controls.Add(Me.txtConvenio)
		Me.fmeCadastro.Controls.Add(Me.fmeAuxiliar)
		Me.fmeCadastro.Controls.Add(Me._lblAux_11)
		Me.fmeCadastro.Controls.Add(Me._lblAux_13)
		Me.fmeCadastro.Controls.Add(Me._lblAux_12)
		Me.fmeCadastro.Controls.Add(Me._lblAux_0)
		Me.fmeCadastro.Controls.Add(Me._lblAux_2)
		Me.fmeCadastro.Controls.Add(Me._lblAux_3)
		Me.fmeCadastro.Controls.Add(Me._lblAux_4)
		Me.fmeCadastro.Controls.Add(Me._lblAux_5)
		Me.fmeCadastro.Controls.Add(Me._lblAux_9)
		Me.fmeCadastro.Controls.Add(Me._lblAux_6)
		Me.fmeCadastro.Controls.Add(Me._lblAux_8)
		Me.fmeCadastro.Controls.Add(Me._lblAux_10)
		Me.fmeCadastro.Controls.Add(Me._lblAux_1)
		Me.fmeCadastro.Controls.Add(Me._lblAux_7)
		Me.fmeCadastro.Controls.Add(Me.chkContabiliza)
		Me.fmeCadastro.Controls.Add(Me.mskContaDebito)
		Me.fmeCadastro.Controls.Add(Me.mskContaCredito)
		Me.fmeCadastro.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeCadastro.Location = New System.Drawing.Point(12, 3)
		Me.fmeCadastro.Name = "fmeCadastro"
		Me.fmeCadastro.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeCadastro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeCadastro.Size = New System.Drawing.Size(422, 410)
		Me.fmeCadastro.TabIndex = 5
		Me.fmeCadastro.TabStop = False
		'
		'txtcodcred
		'
		Me.txtcodcred.AcceptsReturn = True
		Me.txtcodcred.BackColor = System.Drawing.SystemColors.Window
		Me.txtcodcred.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtcodcred.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtcodcred.Location = New System.Drawing.Point(62, 202)
		Me.txtcodcred.MaxLength = 15
		Me.txtcodcred.Name = "txtcodcred"
		Me.txtcodcred.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtcodcred.Size = New System.Drawing.Size(41, 21)
		Me.txtcodcred.TabIndex = 33
		'
		'txtcoddeb
		'
		Me.txtcoddeb.AcceptsReturn = True
		Me.txtcoddeb.BackColor = System.Drawing.SystemColors.Window
		Me.txtcoddeb.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtcoddeb.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtcoddeb.Location = New System.Drawing.Point(62, 178)
		Me.txtcoddeb.MaxLength = 15
		Me.txtcoddeb.Name = "txtcoddeb"
		Me.txtcoddeb.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtcoddeb.Size = New System.Drawing.Size(41, 21)
		Me.txtcoddeb.TabIndex = 29
		'
		'mskcep
		'
		Me.mskcep.Location = New System.Drawing.Point(342, 93)
		Me.mskcep.Name = "mskcep"
		Me.mskcep.Size = New System.Drawing.Size(72, 21)
		Me.mskcep.TabIndex = 18
		'
		'chkComercio
		'
		Me.chkComercio.AutoSize = True
		Me.chkComercio.Location = New System.Drawing.Point(301, 231)
		Me.chkComercio.Name = "chkComercio"
		Me.chkComercio.Size = New System.Drawing.Size(70, 17)
		Me.chkComercio.TabIndex = 40
		Me.chkComercio.Text = "Comércio"
		Me.chkComercio.UseVisualStyleBackColor = True
		'
		'chkAtivo
		'
		Me.chkAtivo.AutoSize = True
		Me.chkAtivo.Location = New System.Drawing.Point(141, 231)
		Me.chkAtivo.Name = "chkAtivo"
		Me.chkAtivo.Size = New System.Drawing.Size(51, 17)
		Me.chkAtivo.TabIndex = 38
		Me.chkAtivo.Text = "Ativo"
		Me.chkAtivo.UseVisualStyleBackColor = True
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(3, 205)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(55, 13)
		Me.Label2.TabIndex = 60
		Me.Label2.Text = "Ct. Créd :"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(6, 178)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(48, 13)
		Me.Label1.TabIndex = 59
		Me.Label1.Text = "Ct. Déb:"
		'
		'cmdLocalizar
		'
		Me.cmdLocalizar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizar.Location = New System.Drawing.Point(4, 382)
		Me.cmdLocalizar.Name = "cmdLocalizar"
		Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizar.Size = New System.Drawing.Size(73, 25)
		Me.cmdLocalizar.TabIndex = 41
		Me.cmdLocalizar.Text = "&Localizar"
		Me.cmdLocalizar.UseVisualStyleBackColor = False
		'
		'cmdNovo
		'
		Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNovo.Location = New System.Drawing.Point(77, 382)
		Me.cmdNovo.Name = "cmdNovo"
		Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNovo.Size = New System.Drawing.Size(73, 25)
		Me.cmdNovo.TabIndex = 37
		Me.cmdNovo.Text = "&Novo"
		Me.cmdNovo.UseVisualStyleBackColor = False
		'
		'cmdExcluir
		'
		Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExcluir.Location = New System.Drawing.Point(223, 382)
		Me.cmdExcluir.Name = "cmdExcluir"
		Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExcluir.Size = New System.Drawing.Size(73, 25)
		Me.cmdExcluir.TabIndex = 38
		Me.cmdExcluir.Text = "E&xcluir"
		Me.cmdExcluir.UseVisualStyleBackColor = False
		'
		'cmdSair
		'
		Me.cmdSair.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSair.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdSair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSair.Location = New System.Drawing.Point(296, 382)
		Me.cmdSair.Name = "cmdSair"
		Me.cmdSair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSair.Size = New System.Drawing.Size(73, 25)
		Me.cmdSair.TabIndex = 39
		Me.cmdSair.Text = "&Fechar"
		Me.cmdSair.UseVisualStyleBackColor = False
		'
		'cmdSalvar
		'
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Location = New System.Drawing.Point(150, 382)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
		Me.cmdSalvar.TabIndex = 40
		Me.cmdSalvar.Text = "&Salvar"
		Me.cmdSalvar.UseVisualStyleBackColor = False
		'
		'txtDddTel
		'
		Me.txtDddTel.AcceptsReturn = True
		Me.txtDddTel.BackColor = System.Drawing.SystemColors.Window
		Me.txtDddTel.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDddTel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDddTel.Location = New System.Drawing.Point(305, 148)
		Me.txtDddTel.MaxLength = 2
		Me.txtDddTel.Name = "txtDddTel"
		Me.txtDddTel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDddTel.Size = New System.Drawing.Size(29, 21)
		Me.txtDddTel.TabIndex = 27
		Me.txtDddTel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'chkDebito
		'
		Me.chkDebito.BackColor = System.Drawing.SystemColors.Control
		Me.chkDebito.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDebito.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDebito.Location = New System.Drawing.Point(58, 231)
		Me.chkDebito.Name = "chkDebito"
		Me.chkDebito.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDebito.Size = New System.Drawing.Size(62, 19)
		Me.chkDebito.TabIndex = 37
		Me.chkDebito.Text = "Débito:"
		Me.chkDebito.UseVisualStyleBackColor = False
		'
		'txtNmArqExtensao
		'
		Me.txtNmArqExtensao.AcceptsReturn = True
		Me.txtNmArqExtensao.BackColor = System.Drawing.SystemColors.Window
		Me.txtNmArqExtensao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNmArqExtensao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNmArqExtensao.Location = New System.Drawing.Point(357, 265)
		Me.txtNmArqExtensao.MaxLength = 3
		Me.txtNmArqExtensao.Name = "txtNmArqExtensao"
		Me.txtNmArqExtensao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNmArqExtensao.Size = New System.Drawing.Size(33, 21)
		Me.txtNmArqExtensao.TabIndex = 43
		Me.txtNmArqExtensao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtNmArquivo
		'
		Me.txtNmArquivo.AcceptsReturn = True
		Me.txtNmArquivo.BackColor = System.Drawing.SystemColors.Window
		Me.txtNmArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNmArquivo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNmArquivo.Location = New System.Drawing.Point(164, 265)
		Me.txtNmArquivo.MaxLength = 20
		Me.txtNmArquivo.Name = "txtNmArquivo"
		Me.txtNmArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNmArquivo.Size = New System.Drawing.Size(184, 21)
		Me.txtNmArquivo.TabIndex = 42
		'
		'txtSequencial
		'
		Me.txtSequencial.AcceptsReturn = True
		Me.txtSequencial.BackColor = System.Drawing.SystemColors.Window
		Me.txtSequencial.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSequencial.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSequencial.Location = New System.Drawing.Point(59, 265)
		Me.txtSequencial.MaxLength = 11
		Me.txtSequencial.Name = "txtSequencial"
		Me.txtSequencial.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSequencial.Size = New System.Drawing.Size(93, 21)
		Me.txtSequencial.TabIndex = 41
		'
		'txtBanId
		'
		Me.txtBanId.AcceptsReturn = True
		Me.txtBanId.BackColor = System.Drawing.SystemColors.Window
		Me.txtBanId.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBanId.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBanId.Location = New System.Drawing.Point(62, 14)
		Me.txtBanId.MaxLength = 11
		Me.txtBanId.Name = "txtBanId"
		Me.txtBanId.ReadOnly = True
		Me.txtBanId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBanId.Size = New System.Drawing.Size(89, 21)
		Me.txtBanId.TabIndex = 7
		Me.txtBanId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtAgencia
		'
		Me.txtAgencia.AcceptsReturn = True
		Me.txtAgencia.BackColor = System.Drawing.SystemColors.Window
		Me.txtAgencia.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAgencia.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAgencia.Location = New System.Drawing.Point(374, 14)
		Me.txtAgencia.MaxLength = 7
		Me.txtAgencia.Name = "txtAgencia"
		Me.txtAgencia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAgencia.Size = New System.Drawing.Size(41, 21)
		Me.txtAgencia.TabIndex = 11
		Me.txtAgencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtNmBco
		'
		Me.txtNmBco.AcceptsReturn = True
		Me.txtNmBco.BackColor = System.Drawing.SystemColors.Window
		Me.txtNmBco.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNmBco.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNmBco.Location = New System.Drawing.Point(62, 39)
		Me.txtNmBco.MaxLength = 40
		Me.txtNmBco.Name = "txtNmBco"
		Me.txtNmBco.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNmBco.Size = New System.Drawing.Size(352, 21)
		Me.txtNmBco.TabIndex = 13
		'
		'txtEndereco
		'
		Me.txtEndereco.AcceptsReturn = True
		Me.txtEndereco.BackColor = System.Drawing.SystemColors.Window
		Me.txtEndereco.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEndereco.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEndereco.Location = New System.Drawing.Point(62, 66)
		Me.txtEndereco.MaxLength = 40
		Me.txtEndereco.Name = "txtEndereco"
		Me.txtEndereco.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEndereco.Size = New System.Drawing.Size(353, 21)
		Me.txtEndereco.TabIndex = 15
		'
		'txtBairro
		'
		Me.txtBairro.AcceptsReturn = True
		Me.txtBairro.BackColor = System.Drawing.SystemColors.Window
		Me.txtBairro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBairro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBairro.Location = New System.Drawing.Point(62, 93)
		Me.txtBairro.MaxLength = 25
		Me.txtBairro.Name = "txtBairro"
		Me.txtBairro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBairro.Size = New System.Drawing.Size(234, 21)
		Me.txtBairro.TabIndex = 17
		'
		'txtCidade
		'
		Me.txtCidade.AcceptsReturn = True
		Me.txtCidade.BackColor = System.Drawing.SystemColors.Window
		Me.txtCidade.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCidade.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCidade.Location = New System.Drawing.Point(62, 120)
		Me.txtCidade.MaxLength = 30
		Me.txtCidade.Name = "txtCidade"
		Me.txtCidade.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCidade.Size = New System.Drawing.Size(233, 21)
		Me.txtCidade.TabIndex = 21
		'
		'txtUf
		'
		Me.txtUf.AcceptsReturn = True
		Me.txtUf.BackColor = System.Drawing.SystemColors.Window
		Me.txtUf.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUf.Location = New System.Drawing.Point(386, 120)
		Me.txtUf.MaxLength = 2
		Me.txtUf.Name = "txtUf"
		Me.txtUf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUf.Size = New System.Drawing.Size(29, 21)
		Me.txtUf.TabIndex = 23
		Me.txtUf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtTelefone
		'
		Me.txtTelefone.AcceptsReturn = True
		Me.txtTelefone.BackColor = System.Drawing.SystemColors.Window
		Me.txtTelefone.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTelefone.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTelefone.Location = New System.Drawing.Point(342, 148)
		Me.txtTelefone.MaxLength = 15
		Me.txtTelefone.Name = "txtTelefone"
		Me.txtTelefone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTelefone.Size = New System.Drawing.Size(73, 21)
		Me.txtTelefone.TabIndex = 28
		'
		'txtNrBco
		'
		Me.txtNrBco.AcceptsReturn = True
		Me.txtNrBco.BackColor = System.Drawing.SystemColors.Window
		Me.txtNrBco.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNrBco.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNrBco.Location = New System.Drawing.Point(232, 14)
		Me.txtNrBco.MaxLength = 3
		Me.txtNrBco.Name = "txtNrBco"
		Me.txtNrBco.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNrBco.Size = New System.Drawing.Size(32, 21)
		Me.txtNrBco.TabIndex = 9
		Me.txtNrBco.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtConvenio
		'
		Me.txtConvenio.AcceptsReturn = True
		Me.txtConvenio.BackColor = System.Drawing.SystemColors.Window
		Me.txtConvenio.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConvenio.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConvenio.Location = New System.Drawing.Point(62, 148)
		Me.txtConvenio.MaxLength = 20
		Me.txtConvenio.Name = "txtConvenio"
		Me.txtConvenio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConvenio.Size = New System.Drawing.Size(115, 21)
		Me.txtConvenio.TabIndex = 25
		'
		'fmeAuxiliar
		'
		Me.fmeAuxiliar.BackColor = System.Drawing.SystemColors.Control
		Me.fmeAuxiliar.Controls.Add(Me._txtB04_13)
		Me.fmeAuxiliar.Controls.Add(Me._txtB04_12)
		Me.fmeAuxiliar.Controls.Add(Me._txtB04_11)
		Me.fmeAuxiliar.Controls.Add(Me._txtB04_10)
		Me.fmeAuxiliar.Controls.Add(Me._txtB04_9)
		Me.fmeAuxiliar.Controls.Add(Me._txtB04_8)
		Me.fmeAuxiliar.Controls.Add(Me._txtB04_7)
		Me.fmeAuxiliar.Controls.Add(Me._txtB04_6)
		Me.fmeAuxiliar.Controls.Add(Me._txtB04_5)
		Me.fmeAuxiliar.Controls.Add(Me._txtB04_4)
		Me.fmeAuxiliar.Controls.Add(Me._txtB04_3)
		Me.fmeAuxiliar.Controls.Add(Me._txtB04_2)
		Me.fmeAuxiliar.Controls.Add(Me._txtB04_1)
		Me.fmeAuxiliar.Controls.Add(Me._txtB04_0)
		Me.fmeAuxiliar.Controls.Add(Me._lblAux_18)
		Me.fmeAuxiliar.Controls.Add(Me._lblAux_17)
		Me.fmeAuxiliar.Controls.Add(Me._lblAux_16)
		Me.fmeAuxiliar.Controls.Add(Me._lblAux_15)
		Me.fmeAuxiliar.Controls.Add(Me._lblAux_14)
		Me.fmeAuxiliar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAuxiliar.Location = New System.Drawing.Point(9, 290)
		Me.fmeAuxiliar.Name = "fmeAuxiliar"
		Me.fmeAuxiliar.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeAuxiliar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeAuxiliar.Size = New System.Drawing.Size(377, 88)
		Me.fmeAuxiliar.TabIndex = 36
		Me.fmeAuxiliar.TabStop = False
		Me.fmeAuxiliar.Text = "Máscara da indentif. do cliente no banco (conta p/ débito)"
		'
		'_txtB04_13
		'
		Me._txtB04_13.AcceptsReturn = True
		Me._txtB04_13.BackColor = System.Drawing.SystemColors.Window
		Me._txtB04_13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtB04_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtB04_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtB04.SetIndex(Me._txtB04_13, CType(13, Short))
		Me._txtB04_13.Location = New System.Drawing.Point(306, 16)
		Me._txtB04_13.MaxLength = 1
		Me._txtB04_13.Name = "_txtB04_13"
		Me._txtB04_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtB04_13.Size = New System.Drawing.Size(17, 21)
		Me._txtB04_13.TabIndex = 57
		Me._txtB04_13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_txtB04_12
		'
		Me._txtB04_12.AcceptsReturn = True
		Me._txtB04_12.BackColor = System.Drawing.SystemColors.Window
		Me._txtB04_12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtB04_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtB04_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtB04.SetIndex(Me._txtB04_12, CType(12, Short))
		Me._txtB04_12.Location = New System.Drawing.Point(288, 16)
		Me._txtB04_12.MaxLength = 1
		Me._txtB04_12.Name = "_txtB04_12"
		Me._txtB04_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtB04_12.Size = New System.Drawing.Size(17, 21)
		Me._txtB04_12.TabIndex = 56
		Me._txtB04_12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_txtB04_11
		'
		Me._txtB04_11.AcceptsReturn = True
		Me._txtB04_11.BackColor = System.Drawing.SystemColors.Window
		Me._txtB04_11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtB04_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtB04_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtB04.SetIndex(Me._txtB04_11, CType(11, Short))
		Me._txtB04_11.Location = New System.Drawing.Point(270, 16)
		Me._txtB04_11.MaxLength = 1
		Me._txtB04_11.Name = "_txtB04_11"
		Me._txtB04_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtB04_11.Size = New System.Drawing.Size(17, 21)
		Me._txtB04_11.TabIndex = 55
		Me._txtB04_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_txtB04_10
		'
		Me._txtB04_10.AcceptsReturn = True
		Me._txtB04_10.BackColor = System.Drawing.SystemColors.Window
		Me._txtB04_10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtB04_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtB04_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtB04.SetIndex(Me._txtB04_10, CType(10, Short))
		Me._txtB04_10.Location = New System.Drawing.Point(252, 16)
		Me._txtB04_10.MaxLength = 1
		Me._txtB04_10.Name = "_txtB04_10"
		Me._txtB04_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtB04_10.Size = New System.Drawing.Size(17, 21)
		Me._txtB04_10.TabIndex = 54
		Me._txtB04_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_txtB04_9
		'
		Me._txtB04_9.AcceptsReturn = True
		Me._txtB04_9.BackColor = System.Drawing.SystemColors.Window
		Me._txtB04_9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtB04_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtB04_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtB04.SetIndex(Me._txtB04_9, CType(9, Short))
		Me._txtB04_9.Location = New System.Drawing.Point(234, 16)
		Me._txtB04_9.MaxLength = 1
		Me._txtB04_9.Name = "_txtB04_9"
		Me._txtB04_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtB04_9.Size = New System.Drawing.Size(17, 21)
		Me._txtB04_9.TabIndex = 53
		Me._txtB04_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_txtB04_8
		'
		Me._txtB04_8.AcceptsReturn = True
		Me._txtB04_8.BackColor = System.Drawing.SystemColors.Window
		Me._txtB04_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtB04_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtB04_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtB04.SetIndex(Me._txtB04_8, CType(8, Short))
		Me._txtB04_8.Location = New System.Drawing.Point(216, 16)
		Me._txtB04_8.MaxLength = 1
		Me._txtB04_8.Name = "_txtB04_8"
		Me._txtB04_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtB04_8.Size = New System.Drawing.Size(17, 21)
		Me._txtB04_8.TabIndex = 52
		Me._txtB04_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_txtB04_7
		'
		Me._txtB04_7.AcceptsReturn = True
		Me._txtB04_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtB04_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtB04_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtB04_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtB04.SetIndex(Me._txtB04_7, CType(7, Short))
		Me._txtB04_7.Location = New System.Drawing.Point(198, 16)
		Me._txtB04_7.MaxLength = 1
		Me._txtB04_7.Name = "_txtB04_7"
		Me._txtB04_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtB04_7.Size = New System.Drawing.Size(17, 21)
		Me._txtB04_7.TabIndex = 51
		Me._txtB04_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_txtB04_6
		'
		Me._txtB04_6.AcceptsReturn = True
		Me._txtB04_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtB04_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtB04_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtB04_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtB04.SetIndex(Me._txtB04_6, CType(6, Short))
		Me._txtB04_6.Location = New System.Drawing.Point(180, 16)
		Me._txtB04_6.MaxLength = 1
		Me._txtB04_6.Name = "_txtB04_6"
		Me._txtB04_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtB04_6.Size = New System.Drawing.Size(17, 21)
		Me._txtB04_6.TabIndex = 50
		Me._txtB04_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_txtB04_5
		'
		Me._txtB04_5.AcceptsReturn = True
		Me._txtB04_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtB04_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtB04_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtB04_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtB04.SetIndex(Me._txtB04_5, CType(5, Short))
		Me._txtB04_5.Location = New System.Drawing.Point(162, 16)
		Me._txtB04_5.MaxLength = 1
		Me._txtB04_5.Name = "_txtB04_5"
		Me._txtB04_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtB04_5.Size = New System.Drawing.Size(17, 21)
		Me._txtB04_5.TabIndex = 49
		Me._txtB04_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_txtB04_4
		'
		Me._txtB04_4.AcceptsReturn = True
		Me._txtB04_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtB04_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtB04_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtB04_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtB04.SetIndex(Me._txtB04_4, CType(4, Short))
		Me._txtB04_4.Location = New System.Drawing.Point(144, 16)
		Me._txtB04_4.MaxLength = 1
		Me._txtB04_4.Name = "_txtB04_4"
		Me._txtB04_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtB04_4.Size = New System.Drawing.Size(17, 21)
		Me._txtB04_4.TabIndex = 48
		Me._txtB04_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_txtB04_3
		'
		Me._txtB04_3.AcceptsReturn = True
		Me._txtB04_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtB04_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtB04_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtB04_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtB04.SetIndex(Me._txtB04_3, CType(3, Short))
		Me._txtB04_3.Location = New System.Drawing.Point(126, 16)
		Me._txtB04_3.MaxLength = 1
		Me._txtB04_3.Name = "_txtB04_3"
		Me._txtB04_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtB04_3.Size = New System.Drawing.Size(17, 21)
		Me._txtB04_3.TabIndex = 47
		Me._txtB04_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_txtB04_2
		'
		Me._txtB04_2.AcceptsReturn = True
		Me._txtB04_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtB04_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtB04_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtB04_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtB04.SetIndex(Me._txtB04_2, CType(2, Short))
		Me._txtB04_2.Location = New System.Drawing.Point(108, 16)
		Me._txtB04_2.MaxLength = 1
		Me._txtB04_2.Name = "_txtB04_2"
		Me._txtB04_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtB04_2.Size = New System.Drawing.Size(17, 21)
		Me._txtB04_2.TabIndex = 46
		Me._txtB04_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_txtB04_1
		'
		Me._txtB04_1.AcceptsReturn = True
		Me._txtB04_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtB04_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtB04_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtB04_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtB04.SetIndex(Me._txtB04_1, CType(1, Short))
		Me._txtB04_1.Location = New System.Drawing.Point(90, 16)
		Me._txtB04_1.MaxLength = 1
		Me._txtB04_1.Name = "_txtB04_1"
		Me._txtB04_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtB04_1.Size = New System.Drawing.Size(17, 21)
		Me._txtB04_1.TabIndex = 45
		Me._txtB04_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_txtB04_0
		'
		Me._txtB04_0.AcceptsReturn = True
		Me._txtB04_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtB04_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me._txtB04_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtB04_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtB04.SetIndex(Me._txtB04_0, CType(0, Short))
		Me._txtB04_0.Location = New System.Drawing.Point(72, 16)
		Me._txtB04_0.MaxLength = 1
		Me._txtB04_0.Name = "_txtB04_0"
		Me._txtB04_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtB04_0.Size = New System.Drawing.Size(17, 21)
		Me._txtB04_0.TabIndex = 44
		Me._txtB04_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_lblAux_18
		'
		Me._lblAux_18.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_18, CType(18, Short))
		Me._lblAux_18.Location = New System.Drawing.Point(59, 69)
		Me._lblAux_18.Name = "_lblAux_18"
		Me._lblAux_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_18.Size = New System.Drawing.Size(218, 14)
		Me._lblAux_18.TabIndex = 55
		Me._lblAux_18.Text = "D = Dígito numérico do digito verificador"
		'
		'_lblAux_17
		'
		Me._lblAux_17.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_17, CType(17, Short))
		Me._lblAux_17.Location = New System.Drawing.Point(59, 55)
		Me._lblAux_17.Name = "_lblAux_17"
		Me._lblAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_17.Size = New System.Drawing.Size(177, 14)
		Me._lblAux_17.TabIndex = 54
		Me._lblAux_17.Text = "C = Dígito numérico conta corrente"
		'
		'_lblAux_16
		'
		Me._lblAux_16.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
		Me._lblAux_16.Location = New System.Drawing.Point(59, 41)
		Me._lblAux_16.Name = "_lblAux_16"
		Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_16.Size = New System.Drawing.Size(68, 14)
		Me._lblAux_16.TabIndex = 53
		Me._lblAux_16.Text = "B = Brancos"
		'
		'_lblAux_15
		'
		Me._lblAux_15.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
		Me._lblAux_15.Location = New System.Drawing.Point(5, 40)
		Me._lblAux_15.Name = "_lblAux_15"
		Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_15.Size = New System.Drawing.Size(53, 14)
		Me._lblAux_15.TabIndex = 52
		Me._lblAux_15.Text = "Legenda:"
		'
		'_lblAux_14
		'
		Me._lblAux_14.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
		Me._lblAux_14.Location = New System.Drawing.Point(40, 18)
		Me._lblAux_14.Name = "_lblAux_14"
		Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_14.Size = New System.Drawing.Size(44, 14)
		Me._lblAux_14.TabIndex = 37
		Me._lblAux_14.Text = "B04:"
		'
		'_lblAux_11
		'
		Me._lblAux_11.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
		Me._lblAux_11.Location = New System.Drawing.Point(331, 231)
		Me._lblAux_11.Name = "_lblAux_11"
		Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_11.Size = New System.Drawing.Size(3, 14)
		Me._lblAux_11.TabIndex = 34
		Me._lblAux_11.Text = "."
		'
		'_lblAux_13
		'
		Me._lblAux_13.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
		Me._lblAux_13.Location = New System.Drawing.Point(167, 250)
		Me._lblAux_13.Name = "_lblAux_13"
		Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_13.Size = New System.Drawing.Size(90, 14)
		Me._lblAux_13.TabIndex = 32
		Me._lblAux_13.Text = "Arquivo Mascara:"
		'
		'_lblAux_12
		'
		Me._lblAux_12.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
		Me._lblAux_12.Location = New System.Drawing.Point(59, 250)
		Me._lblAux_12.Name = "_lblAux_12"
		Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_12.Size = New System.Drawing.Size(93, 14)
		Me._lblAux_12.TabIndex = 30
		Me._lblAux_12.Text = "Sequencial"
		'
		'_lblAux_0
		'
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(6, 18)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(48, 14)
		Me._lblAux_0.TabIndex = 6
		Me._lblAux_0.Text = "Código:"
		'
		'_lblAux_2
		'
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(292, 17)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(56, 14)
		Me._lblAux_2.TabIndex = 10
		Me._lblAux_2.Text = "Agência:"
		'
		'_lblAux_3
		'
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(6, 46)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(48, 14)
		Me._lblAux_3.TabIndex = 12
		Me._lblAux_3.Text = "Nome:"
		'
		'_lblAux_4
		'
		Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
		Me._lblAux_4.Location = New System.Drawing.Point(6, 73)
		Me._lblAux_4.Name = "_lblAux_4"
		Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_4.Size = New System.Drawing.Size(62, 14)
		Me._lblAux_4.TabIndex = 14
		Me._lblAux_4.Text = "Endereço:"
		'
		'_lblAux_5
		'
		Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
		Me._lblAux_5.Location = New System.Drawing.Point(6, 100)
		Me._lblAux_5.Name = "_lblAux_5"
		Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_5.Size = New System.Drawing.Size(48, 14)
		Me._lblAux_5.TabIndex = 16
		Me._lblAux_5.Text = "Bairro:"
		'
		'_lblAux_9
		'
		Me._lblAux_9.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
		Me._lblAux_9.Location = New System.Drawing.Point(6, 127)
		Me._lblAux_9.Name = "_lblAux_9"
		Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_9.Size = New System.Drawing.Size(48, 13)
		Me._lblAux_9.TabIndex = 20
		Me._lblAux_9.Text = "Cidade:"
		'
		'_lblAux_6
		'
		Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
		Me._lblAux_6.Location = New System.Drawing.Point(339, 126)
		Me._lblAux_6.Name = "_lblAux_6"
		Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_6.Size = New System.Drawing.Size(36, 14)
		Me._lblAux_6.TabIndex = 22
		Me._lblAux_6.Text = "U.F.:"
		'
		'_lblAux_8
		'
		Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
		Me._lblAux_8.Location = New System.Drawing.Point(302, 96)
		Me._lblAux_8.Name = "_lblAux_8"
		Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_8.Size = New System.Drawing.Size(34, 14)
		Me._lblAux_8.TabIndex = 18
		Me._lblAux_8.Text = "CEP:"
		'
		'_lblAux_10
		'
		Me._lblAux_10.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
		Me._lblAux_10.Location = New System.Drawing.Point(221, 151)
		Me._lblAux_10.Name = "_lblAux_10"
		Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_10.Size = New System.Drawing.Size(71, 14)
		Me._lblAux_10.TabIndex = 26
		Me._lblAux_10.Text = "Tel.:(           )"
		'
		'_lblAux_1
		'
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(175, 17)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(56, 14)
		Me._lblAux_1.TabIndex = 8
		Me._lblAux_1.Text = "Nr. Bco.:"
		'
		'_lblAux_7
		'
		Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
		Me._lblAux_7.Location = New System.Drawing.Point(6, 151)
		Me._lblAux_7.Name = "_lblAux_7"
		Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_7.Size = New System.Drawing.Size(62, 14)
		Me._lblAux_7.TabIndex = 24
		Me._lblAux_7.Text = "Convênio:"
		'
		'chkContabiliza
		'
		Me.chkContabiliza.AutoSize = True
		Me.chkContabiliza.Location = New System.Drawing.Point(214, 231)
		Me.chkContabiliza.Name = "chkContabiliza"
		Me.chkContabiliza.Size = New System.Drawing.Size(78, 17)
		Me.chkContabiliza.TabIndex = 39
		Me.chkContabiliza.Text = "Contabiliza"
		Me.chkContabiliza.UseVisualStyleBackColor = True
		'
		'mskContaDebito
		'
		Me.mskContaDebito.Enabled = False
		Me.mskContaDebito.Location = New System.Drawing.Point(167, 175)
		Me.mskContaDebito.Name = "mskContaDebito"
		Me.mskContaDebito.Size = New System.Drawing.Size(246, 21)
		Me.mskContaDebito.TabIndex = 32
		'
		'mskContaCredito
		'
		Me.mskContaCredito.Enabled = False
		Me.mskContaCredito.Location = New System.Drawing.Point(167, 202)
		Me.mskContaCredito.Name = "mskContaCredito"
		Me.mskContaCredito.Size = New System.Drawing.Size(246, 21)
		Me.mskContaCredito.TabIndex = 36
		'
		'frmCadastroBancos
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(442, 421)
		Me.ControlBox = False
		Me.Controls.Add(Me.fmePesquisa)
		Me.Controls.Add(Me.fmeCadastro)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(196, 211)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(1000, 460)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(407, 460)
		Me.Name = "frmCadastroBancos"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Cadastro Bancario"
		Me.fmePesquisa.ResumeLayout(False)
		Me.fmeCadastro.ResumeLayout(False)
		Me.fmeCadastro.PerformLayout()
		Me.fmeAuxiliar.ResumeLayout(False)
		Me.fmeAuxiliar.PerformLayout()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtB04, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

#End Region
End Class
