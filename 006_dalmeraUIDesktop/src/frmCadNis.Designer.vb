<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadNis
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
	Public WithEvents lblLivroUC As System.Windows.Forms.Label
	Public WithEvents lblZonaUC As System.Windows.Forms.Label
	Public WithEvents _lblAux_9 As System.Windows.Forms.Label
	Public WithEvents lblNumCpf As System.Windows.Forms.Label
	Public WithEvents lblNomeConsumidor As System.Windows.Forms.Label
	Public WithEvents _lblAux_12 As System.Windows.Forms.Label
	Public WithEvents _lblAux_13 As System.Windows.Forms.Label
	Public WithEvents _lblAux_14 As System.Windows.Forms.Label
	Public WithEvents lblContaUC As System.Windows.Forms.Label
	Public WithEvents lblNumRg As System.Windows.Forms.Label
	Public WithEvents _lblAux_10 As System.Windows.Forms.Label
	Public WithEvents lblUnidId As System.Windows.Forms.Label
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents cmdGravar As System.Windows.Forms.Button
	Public WithEvents txtCodFamiliar As System.Windows.Forms.TextBox
	Public WithEvents chkBPC As System.Windows.Forms.CheckBox
	Public WithEvents chkApSaude As System.Windows.Forms.CheckBox
	Public WithEvents txtNis As System.Windows.Forms.TextBox
	Public WithEvents txtCodMunic As System.Windows.Forms.TextBox
	Public WithEvents txtNomeNis As System.Windows.Forms.TextBox
	Public WithEvents txtCpfNis As System.Windows.Forms.TextBox
	Public WithEvents txtRgNis As System.Windows.Forms.TextBox
	Public WithEvents cmbUf As System.Windows.Forms.ComboBox
	Public WithEvents dtpNascimento As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpCadastro As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpCadbf As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpAlteracao As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpValidade As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_18 As System.Windows.Forms.Label
	Public WithEvents _lblAux_17 As System.Windows.Forms.Label
	Public WithEvents _lblAux_11 As System.Windows.Forms.Label
	Public WithEvents _lblAux_8 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _lblAux_16 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents lblContaNis As System.Windows.Forms.Label
	Public WithEvents lblLivroNis As System.Windows.Forms.Label
	Public WithEvents lblZonaNis As System.Windows.Forms.Label
	Public WithEvents _lblAux_19 As System.Windows.Forms.Label
	Public WithEvents _lblAux_6 As System.Windows.Forms.Label
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _lblAux_15 As System.Windows.Forms.Label
	Public WithEvents _lblAux_5 As System.Windows.Forms.Label
	Public WithEvents lblCodEvento As System.Windows.Forms.Label
	Public WithEvents lblUnidIdNis As System.Windows.Forms.Label
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdDesativar As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdReativar As System.Windows.Forms.Button
	Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents _lblAux_7 As System.Windows.Forms.Label
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadNis))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.lblLivroUC = New System.Windows.Forms.Label()
        Me.lblZonaUC = New System.Windows.Forms.Label()
        Me._lblAux_9 = New System.Windows.Forms.Label()
        Me.lblNumCpf = New System.Windows.Forms.Label()
        Me.lblNomeConsumidor = New System.Windows.Forms.Label()
        Me._lblAux_12 = New System.Windows.Forms.Label()
        Me._lblAux_13 = New System.Windows.Forms.Label()
        Me._lblAux_14 = New System.Windows.Forms.Label()
        Me.lblContaUC = New System.Windows.Forms.Label()
        Me.lblNumRg = New System.Windows.Forms.Label()
        Me._lblAux_10 = New System.Windows.Forms.Label()
        Me.lblUnidId = New System.Windows.Forms.Label()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me.txtCodFamiliar = New System.Windows.Forms.TextBox()
        Me.chkBPC = New System.Windows.Forms.CheckBox()
        Me.chkApSaude = New System.Windows.Forms.CheckBox()
        Me.txtNis = New System.Windows.Forms.TextBox()
        Me.txtCodMunic = New System.Windows.Forms.TextBox()
        Me.txtNomeNis = New System.Windows.Forms.TextBox()
        Me.txtCpfNis = New System.Windows.Forms.TextBox()
        Me.txtRgNis = New System.Windows.Forms.TextBox()
        Me.cmbUf = New System.Windows.Forms.ComboBox()
        Me.dtpNascimento = New System.Windows.Forms.DateTimePicker()
        Me.dtpCadastro = New System.Windows.Forms.DateTimePicker()
        Me.dtpCadbf = New System.Windows.Forms.DateTimePicker()
        Me.dtpAlteracao = New System.Windows.Forms.DateTimePicker()
        Me.dtpValidade = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_18 = New System.Windows.Forms.Label()
        Me._lblAux_17 = New System.Windows.Forms.Label()
        Me._lblAux_11 = New System.Windows.Forms.Label()
        Me._lblAux_8 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me._lblAux_16 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me.lblContaNis = New System.Windows.Forms.Label()
        Me.lblLivroNis = New System.Windows.Forms.Label()
        Me.lblZonaNis = New System.Windows.Forms.Label()
        Me._lblAux_19 = New System.Windows.Forms.Label()
        Me._lblAux_6 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_15 = New System.Windows.Forms.Label()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me.lblCodEvento = New System.Windows.Forms.Label()
        Me.lblUnidIdNis = New System.Windows.Forms.Label()
        Me.cmdDesativar = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdReativar = New System.Windows.Forms.Button()
        Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid()
        Me._lblAux_7 = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.lblLivroUC)
        Me._fmeAux_0.Controls.Add(Me.lblZonaUC)
        Me._fmeAux_0.Controls.Add(Me._lblAux_9)
        Me._fmeAux_0.Controls.Add(Me.lblNumCpf)
        Me._fmeAux_0.Controls.Add(Me.lblNomeConsumidor)
        Me._fmeAux_0.Controls.Add(Me._lblAux_12)
        Me._fmeAux_0.Controls.Add(Me._lblAux_13)
        Me._fmeAux_0.Controls.Add(Me._lblAux_14)
        Me._fmeAux_0.Controls.Add(Me.lblContaUC)
        Me._fmeAux_0.Controls.Add(Me.lblNumRg)
        Me._fmeAux_0.Controls.Add(Me._lblAux_10)
        Me._fmeAux_0.Controls.Add(Me.lblUnidId)
        Me._fmeAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(5, 2)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(416, 103)
        Me._fmeAux_0.TabIndex = 0
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Dados da Unidade Consumidora"
        '
        'lblLivroUC
        '
        Me.lblLivroUC.BackColor = System.Drawing.SystemColors.Control
        Me.lblLivroUC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLivroUC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLivroUC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLivroUC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLivroUC.Location = New System.Drawing.Point(96, 73)
        Me.lblLivroUC.Name = "lblLivroUC"
        Me.lblLivroUC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLivroUC.Size = New System.Drawing.Size(33, 21)
        Me.lblLivroUC.TabIndex = 9
        Me.lblLivroUC.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblZonaUC
        '
        Me.lblZonaUC.BackColor = System.Drawing.SystemColors.Control
        Me.lblZonaUC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZonaUC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblZonaUC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZonaUC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZonaUC.Location = New System.Drawing.Point(51, 73)
        Me.lblZonaUC.Name = "lblZonaUC"
        Me.lblZonaUC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZonaUC.Size = New System.Drawing.Size(42, 21)
        Me.lblZonaUC.TabIndex = 8
        Me.lblZonaUC.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_9
        '
        Me._lblAux_9.AutoSize = True
        Me._lblAux_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
        Me._lblAux_9.Location = New System.Drawing.Point(11, 77)
        Me._lblAux_9.Name = "_lblAux_9"
        Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_9.Size = New System.Drawing.Size(48, 17)
        Me._lblAux_9.TabIndex = 7
        Me._lblAux_9.Text = "Z.L.C:"
        '
        'lblNumCpf
        '
        Me.lblNumCpf.BackColor = System.Drawing.SystemColors.Control
        Me.lblNumCpf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNumCpf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumCpf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumCpf.Location = New System.Drawing.Point(51, 48)
        Me.lblNumCpf.Name = "lblNumCpf"
        Me.lblNumCpf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumCpf.Size = New System.Drawing.Size(153, 21)
        Me.lblNumCpf.TabIndex = 4
        Me.lblNumCpf.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNomeConsumidor
        '
        Me.lblNomeConsumidor.BackColor = System.Drawing.SystemColors.Control
        Me.lblNomeConsumidor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomeConsumidor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNomeConsumidor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNomeConsumidor.Location = New System.Drawing.Point(51, 23)
        Me.lblNomeConsumidor.Name = "lblNomeConsumidor"
        Me.lblNomeConsumidor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNomeConsumidor.Size = New System.Drawing.Size(333, 21)
        Me.lblNomeConsumidor.TabIndex = 2
        '
        '_lblAux_12
        '
        Me._lblAux_12.AutoSize = True
        Me._lblAux_12.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
        Me._lblAux_12.Location = New System.Drawing.Point(11, 27)
        Me._lblAux_12.Name = "_lblAux_12"
        Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_12.Size = New System.Drawing.Size(54, 17)
        Me._lblAux_12.TabIndex = 1
        Me._lblAux_12.Text = "Nome:"
        '
        '_lblAux_13
        '
        Me._lblAux_13.AutoSize = True
        Me._lblAux_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
        Me._lblAux_13.Location = New System.Drawing.Point(11, 51)
        Me._lblAux_13.Name = "_lblAux_13"
        Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_13.Size = New System.Drawing.Size(40, 17)
        Me._lblAux_13.TabIndex = 3
        Me._lblAux_13.Text = "CPF:"
        '
        '_lblAux_14
        '
        Me._lblAux_14.AutoSize = True
        Me._lblAux_14.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
        Me._lblAux_14.Location = New System.Drawing.Point(208, 51)
        Me._lblAux_14.Name = "_lblAux_14"
        Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_14.Size = New System.Drawing.Size(33, 17)
        Me._lblAux_14.TabIndex = 5
        Me._lblAux_14.Text = "RG:"
        '
        'lblContaUC
        '
        Me.lblContaUC.BackColor = System.Drawing.SystemColors.Control
        Me.lblContaUC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblContaUC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContaUC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContaUC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContaUC.Location = New System.Drawing.Point(131, 73)
        Me.lblContaUC.Name = "lblContaUC"
        Me.lblContaUC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContaUC.Size = New System.Drawing.Size(73, 21)
        Me.lblContaUC.TabIndex = 10
        Me.lblContaUC.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNumRg
        '
        Me.lblNumRg.BackColor = System.Drawing.SystemColors.Control
        Me.lblNumRg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNumRg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumRg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumRg.Location = New System.Drawing.Point(238, 49)
        Me.lblNumRg.Name = "lblNumRg"
        Me.lblNumRg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumRg.Size = New System.Drawing.Size(146, 21)
        Me.lblNumRg.TabIndex = 6
        Me.lblNumRg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_10
        '
        Me._lblAux_10.AutoSize = True
        Me._lblAux_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
        Me._lblAux_10.Location = New System.Drawing.Point(208, 77)
        Me._lblAux_10.Name = "_lblAux_10"
        Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_10.Size = New System.Drawing.Size(45, 17)
        Me._lblAux_10.TabIndex = 11
        Me._lblAux_10.Text = "Cód.:"
        '
        'lblUnidId
        '
        Me.lblUnidId.BackColor = System.Drawing.SystemColors.Control
        Me.lblUnidId.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUnidId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnidId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnidId.Location = New System.Drawing.Point(238, 73)
        Me.lblUnidId.Name = "lblUnidId"
        Me.lblUnidId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnidId.Size = New System.Drawing.Size(81, 21)
        Me.lblUnidId.TabIndex = 12
        Me.lblUnidId.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGravar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGravar.Location = New System.Drawing.Point(74, 455)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGravar.Size = New System.Drawing.Size(73, 25)
        Me.cmdGravar.TabIndex = 49
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.txtCodFamiliar)
        Me._fmeAux_1.Controls.Add(Me.chkBPC)
        Me._fmeAux_1.Controls.Add(Me.chkApSaude)
        Me._fmeAux_1.Controls.Add(Me.txtNis)
        Me._fmeAux_1.Controls.Add(Me.txtCodMunic)
        Me._fmeAux_1.Controls.Add(Me.txtNomeNis)
        Me._fmeAux_1.Controls.Add(Me.txtCpfNis)
        Me._fmeAux_1.Controls.Add(Me.txtRgNis)
        Me._fmeAux_1.Controls.Add(Me.cmbUf)
        Me._fmeAux_1.Controls.Add(Me.dtpNascimento)
        Me._fmeAux_1.Controls.Add(Me.dtpCadastro)
        Me._fmeAux_1.Controls.Add(Me.dtpCadbf)
        Me._fmeAux_1.Controls.Add(Me.dtpAlteracao)
        Me._fmeAux_1.Controls.Add(Me.dtpValidade)
        Me._fmeAux_1.Controls.Add(Me._lblAux_18)
        Me._fmeAux_1.Controls.Add(Me._lblAux_17)
        Me._fmeAux_1.Controls.Add(Me._lblAux_11)
        Me._fmeAux_1.Controls.Add(Me._lblAux_8)
        Me._fmeAux_1.Controls.Add(Me._lblAux_3)
        Me._fmeAux_1.Controls.Add(Me._lblAux_16)
        Me._fmeAux_1.Controls.Add(Me._lblAux_0)
        Me._fmeAux_1.Controls.Add(Me._lblAux_1)
        Me._fmeAux_1.Controls.Add(Me._lblAux_2)
        Me._fmeAux_1.Controls.Add(Me.lblContaNis)
        Me._fmeAux_1.Controls.Add(Me.lblLivroNis)
        Me._fmeAux_1.Controls.Add(Me.lblZonaNis)
        Me._fmeAux_1.Controls.Add(Me._lblAux_19)
        Me._fmeAux_1.Controls.Add(Me._lblAux_6)
        Me._fmeAux_1.Controls.Add(Me._lblAux_4)
        Me._fmeAux_1.Controls.Add(Me._lblAux_15)
        Me._fmeAux_1.Controls.Add(Me._lblAux_5)
        Me._fmeAux_1.Controls.Add(Me.lblCodEvento)
        Me._fmeAux_1.Controls.Add(Me.lblUnidIdNis)
        Me._fmeAux_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(5, 105)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(416, 204)
        Me._fmeAux_1.TabIndex = 13
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Dados do NIS"
        '
        'txtCodFamiliar
        '
        Me.txtCodFamiliar.AcceptsReturn = True
        Me.txtCodFamiliar.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodFamiliar.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodFamiliar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodFamiliar.Location = New System.Drawing.Point(217, 16)
        Me.txtCodFamiliar.MaxLength = 11
        Me.txtCodFamiliar.Name = "txtCodFamiliar"
        Me.txtCodFamiliar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodFamiliar.Size = New System.Drawing.Size(80, 24)
        Me.txtCodFamiliar.TabIndex = 17
        Me.txtCodFamiliar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkBPC
        '
        Me.chkBPC.BackColor = System.Drawing.SystemColors.Control
        Me.chkBPC.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBPC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBPC.Location = New System.Drawing.Point(11, 158)
        Me.chkBPC.Name = "chkBPC"
        Me.chkBPC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBPC.Size = New System.Drawing.Size(72, 16)
        Me.chkBPC.TabIndex = 35
        Me.chkBPC.Text = "B.P.C."
        Me.chkBPC.UseVisualStyleBackColor = False
        '
        'chkApSaude
        '
        Me.chkApSaude.BackColor = System.Drawing.SystemColors.Control
        Me.chkApSaude.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkApSaude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkApSaude.Location = New System.Drawing.Point(9, 181)
        Me.chkApSaude.Name = "chkApSaude"
        Me.chkApSaude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkApSaude.Size = New System.Drawing.Size(230, 18)
        Me.chkApSaude.TabIndex = 36
        Me.chkApSaude.Text = "Aparelho de saúde"
        Me.chkApSaude.UseVisualStyleBackColor = False
        '
        'txtNis
        '
        Me.txtNis.AcceptsReturn = True
        Me.txtNis.BackColor = System.Drawing.SystemColors.Window
        Me.txtNis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNis.Location = New System.Drawing.Point(53, 16)
        Me.txtNis.MaxLength = 11
        Me.txtNis.Name = "txtNis"
        Me.txtNis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNis.Size = New System.Drawing.Size(86, 24)
        Me.txtNis.TabIndex = 15
        Me.txtNis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCodMunic
        '
        Me.txtCodMunic.AcceptsReturn = True
        Me.txtCodMunic.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodMunic.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodMunic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodMunic.Location = New System.Drawing.Point(53, 108)
        Me.txtCodMunic.MaxLength = 7
        Me.txtCodMunic.Name = "txtCodMunic"
        Me.txtCodMunic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodMunic.Size = New System.Drawing.Size(61, 24)
        Me.txtCodMunic.TabIndex = 31
        Me.txtCodMunic.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNomeNis
        '
        Me.txtNomeNis.AcceptsReturn = True
        Me.txtNomeNis.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeNis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomeNis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomeNis.Location = New System.Drawing.Point(53, 39)
        Me.txtNomeNis.MaxLength = 85
        Me.txtNomeNis.Name = "txtNomeNis"
        Me.txtNomeNis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomeNis.Size = New System.Drawing.Size(333, 24)
        Me.txtNomeNis.TabIndex = 21
        '
        'txtCpfNis
        '
        Me.txtCpfNis.AcceptsReturn = True
        Me.txtCpfNis.BackColor = System.Drawing.SystemColors.Window
        Me.txtCpfNis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCpfNis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCpfNis.Location = New System.Drawing.Point(53, 61)
        Me.txtCpfNis.MaxLength = 15
        Me.txtCpfNis.Name = "txtCpfNis"
        Me.txtCpfNis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCpfNis.Size = New System.Drawing.Size(153, 24)
        Me.txtCpfNis.TabIndex = 23
        Me.txtCpfNis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRgNis
        '
        Me.txtRgNis.AcceptsReturn = True
        Me.txtRgNis.BackColor = System.Drawing.SystemColors.Window
        Me.txtRgNis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRgNis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRgNis.Location = New System.Drawing.Point(240, 62)
        Me.txtRgNis.MaxLength = 25
        Me.txtRgNis.Name = "txtRgNis"
        Me.txtRgNis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRgNis.Size = New System.Drawing.Size(146, 24)
        Me.txtRgNis.TabIndex = 25
        Me.txtRgNis.Text = " "
        Me.txtRgNis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbUf
        '
        Me.cmbUf.BackColor = System.Drawing.SystemColors.Window
        Me.cmbUf.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbUf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbUf.Items.AddRange(New Object() {"AC", "AL", "AP", "AM", "BA", "CE", "DF", "ES", "GO", "MA", "MT", "MS", "MG", "PA", "PB", "PR", "PE", "PI", "RJ", "RN", "RS", "RO", "RR", "SC", "SP", "SE", "TO"})
        Me.cmbUf.Location = New System.Drawing.Point(341, 16)
        Me.cmbUf.Name = "cmbUf"
        Me.cmbUf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUf.Size = New System.Drawing.Size(44, 25)
        Me.cmbUf.TabIndex = 19
        '
        'dtpNascimento
        '
        Me.dtpNascimento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpNascimento.Location = New System.Drawing.Point(300, 85)
        Me.dtpNascimento.Name = "dtpNascimento"
        Me.dtpNascimento.Size = New System.Drawing.Size(110, 24)
        Me.dtpNascimento.TabIndex = 38
        '
        'dtpCadastro
        '
        Me.dtpCadastro.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCadastro.Location = New System.Drawing.Point(300, 108)
        Me.dtpCadastro.Name = "dtpCadastro"
        Me.dtpCadastro.Size = New System.Drawing.Size(110, 24)
        Me.dtpCadastro.TabIndex = 40
        '
        'dtpCadbf
        '
        Me.dtpCadbf.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCadbf.Location = New System.Drawing.Point(300, 131)
        Me.dtpCadbf.Name = "dtpCadbf"
        Me.dtpCadbf.Size = New System.Drawing.Size(110, 24)
        Me.dtpCadbf.TabIndex = 42
        '
        'dtpAlteracao
        '
        Me.dtpAlteracao.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpAlteracao.Location = New System.Drawing.Point(300, 154)
        Me.dtpAlteracao.Name = "dtpAlteracao"
        Me.dtpAlteracao.Size = New System.Drawing.Size(110, 24)
        Me.dtpAlteracao.TabIndex = 44
        '
        'dtpValidade
        '
        Me.dtpValidade.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValidade.Location = New System.Drawing.Point(300, 177)
        Me.dtpValidade.Name = "dtpValidade"
        Me.dtpValidade.Size = New System.Drawing.Size(110, 24)
        Me.dtpValidade.TabIndex = 46
        '
        '_lblAux_18
        '
        Me._lblAux_18.AutoSize = True
        Me._lblAux_18.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_18, CType(18, Short))
        Me._lblAux_18.Location = New System.Drawing.Point(296, 20)
        Me._lblAux_18.Name = "_lblAux_18"
        Me._lblAux_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_18.Size = New System.Drawing.Size(61, 17)
        Me._lblAux_18.TabIndex = 18
        Me._lblAux_18.Text = "Estado:"
        '
        '_lblAux_17
        '
        Me._lblAux_17.AutoSize = True
        Me._lblAux_17.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_17, CType(17, Short))
        Me._lblAux_17.Location = New System.Drawing.Point(141, 20)
        Me._lblAux_17.Name = "_lblAux_17"
        Me._lblAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_17.Size = New System.Drawing.Size(97, 17)
        Me._lblAux_17.TabIndex = 16
        Me._lblAux_17.Text = "Cod.Familiar:"
        '
        '_lblAux_11
        '
        Me._lblAux_11.AutoSize = True
        Me._lblAux_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
        Me._lblAux_11.Location = New System.Drawing.Point(237, 181)
        Me._lblAux_11.Name = "_lblAux_11"
        Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_11.Size = New System.Drawing.Size(71, 17)
        Me._lblAux_11.TabIndex = 45
        Me._lblAux_11.Text = "Validade:"
        '
        '_lblAux_8
        '
        Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(9, 135)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(46, 13)
        Me._lblAux_8.TabIndex = 32
        Me._lblAux_8.Text = "Evento:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(0, 20)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(69, 17)
        Me._lblAux_3.TabIndex = 14
        Me._lblAux_3.Text = "Número:"
        '
        '_lblAux_16
        '
        Me._lblAux_16.AutoSize = True
        Me._lblAux_16.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
        Me._lblAux_16.Location = New System.Drawing.Point(9, 112)
        Me._lblAux_16.Name = "_lblAux_16"
        Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_16.Size = New System.Drawing.Size(49, 17)
        Me._lblAux_16.TabIndex = 30
        Me._lblAux_16.Text = "IBGE:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(9, 43)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(54, 17)
        Me._lblAux_0.TabIndex = 20
        Me._lblAux_0.Text = "Nome:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(9, 66)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(40, 17)
        Me._lblAux_1.TabIndex = 22
        Me._lblAux_1.Text = "CPF:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(215, 66)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(33, 17)
        Me._lblAux_2.TabIndex = 24
        Me._lblAux_2.Text = "RG:"
        '
        'lblContaNis
        '
        Me.lblContaNis.BackColor = System.Drawing.SystemColors.Control
        Me.lblContaNis.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblContaNis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContaNis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContaNis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContaNis.Location = New System.Drawing.Point(133, 85)
        Me.lblContaNis.Name = "lblContaNis"
        Me.lblContaNis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContaNis.Size = New System.Drawing.Size(73, 21)
        Me.lblContaNis.TabIndex = 29
        Me.lblContaNis.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLivroNis
        '
        Me.lblLivroNis.BackColor = System.Drawing.SystemColors.Control
        Me.lblLivroNis.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLivroNis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLivroNis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLivroNis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLivroNis.Location = New System.Drawing.Point(98, 85)
        Me.lblLivroNis.Name = "lblLivroNis"
        Me.lblLivroNis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLivroNis.Size = New System.Drawing.Size(33, 21)
        Me.lblLivroNis.TabIndex = 28
        Me.lblLivroNis.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblZonaNis
        '
        Me.lblZonaNis.BackColor = System.Drawing.SystemColors.Control
        Me.lblZonaNis.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZonaNis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblZonaNis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZonaNis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZonaNis.Location = New System.Drawing.Point(53, 85)
        Me.lblZonaNis.Name = "lblZonaNis"
        Me.lblZonaNis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZonaNis.Size = New System.Drawing.Size(42, 21)
        Me.lblZonaNis.TabIndex = 27
        Me.lblZonaNis.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_19
        '
        Me._lblAux_19.AutoSize = True
        Me._lblAux_19.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_19, CType(19, Short))
        Me._lblAux_19.Location = New System.Drawing.Point(9, 89)
        Me._lblAux_19.Name = "_lblAux_19"
        Me._lblAux_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_19.Size = New System.Drawing.Size(52, 17)
        Me._lblAux_19.TabIndex = 26
        Me._lblAux_19.Text = "Z.L.C.:"
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(219, 89)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(94, 17)
        Me._lblAux_6.TabIndex = 37
        Me._lblAux_6.Text = "Nascimento:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(230, 112)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(76, 17)
        Me._lblAux_4.TabIndex = 39
        Me._lblAux_4.Text = "Cadastro:"
        '
        '_lblAux_15
        '
        Me._lblAux_15.AutoSize = True
        Me._lblAux_15.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
        Me._lblAux_15.Location = New System.Drawing.Point(212, 135)
        Me._lblAux_15.Name = "_lblAux_15"
        Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_15.Size = New System.Drawing.Size(100, 17)
        Me._lblAux_15.TabIndex = 41
        Me._lblAux_15.Text = "Bolsa Família:"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(230, 158)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(78, 17)
        Me._lblAux_5.TabIndex = 43
        Me._lblAux_5.Text = "Alteração:"
        '
        'lblCodEvento
        '
        Me.lblCodEvento.BackColor = System.Drawing.SystemColors.Control
        Me.lblCodEvento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCodEvento.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCodEvento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCodEvento.Location = New System.Drawing.Point(54, 131)
        Me.lblCodEvento.Name = "lblCodEvento"
        Me.lblCodEvento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCodEvento.Size = New System.Drawing.Size(61, 21)
        Me.lblCodEvento.TabIndex = 33
        Me.lblCodEvento.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblUnidIdNis
        '
        Me.lblUnidIdNis.BackColor = System.Drawing.SystemColors.Control
        Me.lblUnidIdNis.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUnidIdNis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnidIdNis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnidIdNis.Location = New System.Drawing.Point(131, 131)
        Me.lblUnidIdNis.Name = "lblUnidIdNis"
        Me.lblUnidIdNis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnidIdNis.Size = New System.Drawing.Size(81, 21)
        Me.lblUnidIdNis.TabIndex = 34
        Me.lblUnidIdNis.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdDesativar
        '
        Me.cmdDesativar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDesativar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDesativar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDesativar.Location = New System.Drawing.Point(154, 455)
        Me.cmdDesativar.Name = "cmdDesativar"
        Me.cmdDesativar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDesativar.Size = New System.Drawing.Size(73, 25)
        Me.cmdDesativar.TabIndex = 50
        Me.cmdDesativar.Text = "&Desativar"
        Me.cmdDesativar.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(326, 455)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 52
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdReativar
        '
        Me.cmdReativar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReativar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReativar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReativar.Location = New System.Drawing.Point(229, 455)
        Me.cmdReativar.Name = "cmdReativar"
        Me.cmdReativar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReativar.Size = New System.Drawing.Size(73, 25)
        Me.cmdReativar.TabIndex = 51
        Me.cmdReativar.Text = "&Reativar"
        Me.cmdReativar.UseVisualStyleBackColor = False
        '
        'mfgDados
        '
        Me.mfgDados.Location = New System.Drawing.Point(5, 324)
        Me.mfgDados.Name = "mfgDados"
        Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDados.Size = New System.Drawing.Size(491, 159)
        Me.mfgDados.TabIndex = 48
        '
        '_lblAux_7
        '
        Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
        Me._lblAux_7.Location = New System.Drawing.Point(5, 311)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(70, 15)
        Me._lblAux_7.TabIndex = 47
        Me._lblAux_7.Text = "Histórico NIS:"
        '
        'frmCadNis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdFechar
        Me.ClientSize = New System.Drawing.Size(424, 485)
        Me.ControlBox = False
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me.cmdDesativar)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdReativar)
        Me.Controls.Add(Me.mfgDados)
        Me.Controls.Add(Me._lblAux_7)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(403, 228)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCadNis"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de NIS - Baixa Renda"
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_1.PerformLayout()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
