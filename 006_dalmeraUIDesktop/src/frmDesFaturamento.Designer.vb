<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDesFaturamento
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
    Public WithEvents chkSomenteBaixaRenda As System.Windows.Forms.CheckBox
    Public WithEvents lsvAgrupa As System.Windows.Forms.ListView
    Public WithEvents dtpMesAnoAgru As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_6 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
    Public WithEvents opbAgrupa As System.Windows.Forms.RadioButton
    Public WithEvents opbRota As System.Windows.Forms.RadioButton
    Public WithEvents opbIndividual As System.Windows.Forms.RadioButton
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    Public WithEvents txtMesAno As System.Windows.Forms.TextBox
    Public WithEvents txtNumNf As System.Windows.Forms.TextBox
    Public WithEvents txtNome As System.Windows.Forms.TextBox
    Public WithEvents cmdBuscaIndi As System.Windows.Forms.Button
    Public WithEvents txtTa As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents chkSomenteMicroGeracao As System.Windows.Forms.CheckBox
    Public WithEvents cmdBuscaRota As System.Windows.Forms.Button
    Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Public WithEvents lsvRotas As System.Windows.Forms.ListView
    Public WithEvents lblTotFat As System.Windows.Forms.Label
    Public WithEvents _lblAux_5 As System.Windows.Forms.Label
    Public WithEvents lblMensagem As System.Windows.Forms.Label
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDesFaturamento))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSomenteBaixaRenda = New System.Windows.Forms.CheckBox()
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
        Me.lsvAgrupa = New System.Windows.Forms.ListView()
        Me.dtpMesAnoAgru = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_6 = New System.Windows.Forms.Label()
        Me.opbAgrupa = New System.Windows.Forms.RadioButton()
        Me.opbRota = New System.Windows.Forms.RadioButton()
        Me.opbIndividual = New System.Windows.Forms.RadioButton()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdProcessar = New System.Windows.Forms.Button()
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.txtMesAno = New System.Windows.Forms.TextBox()
        Me.txtNumNf = New System.Windows.Forms.TextBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.cmdBuscaIndi = New System.Windows.Forms.Button()
        Me.txtTa = New System.Windows.Forms.TextBox()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me.chktodasrotas = New System.Windows.Forms.CheckBox()
        Me.chkSomenteMicroGeracao = New System.Windows.Forms.CheckBox()
        Me.cmdBuscaRota = New System.Windows.Forms.Button()
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
        Me.lsvRotas = New System.Windows.Forms.ListView()
        Me.lblTotFat = New System.Windows.Forms.Label()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me.lblMensagem = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me._fmeAux_2.SuspendLayout
        Me._fmeAux_0.SuspendLayout
        Me._fmeAux_1.SuspendLayout
        CType(Me.fmeAux,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblAux,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'chkSomenteBaixaRenda
        '
        Me.chkSomenteBaixaRenda.BackColor = System.Drawing.SystemColors.Control
        Me.chkSomenteBaixaRenda.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSomenteBaixaRenda.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSomenteBaixaRenda.Location = New System.Drawing.Point(287, 11)
        Me.chkSomenteBaixaRenda.Name = "chkSomenteBaixaRenda"
        Me.chkSomenteBaixaRenda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSomenteBaixaRenda.Size = New System.Drawing.Size(108, 18)
        Me.chkSomenteBaixaRenda.TabIndex = 31
        Me.chkSomenteBaixaRenda.TabStop = false
        Me.chkSomenteBaixaRenda.Text = "Baixa Renda"
        Me.chkSomenteBaixaRenda.UseVisualStyleBackColor = false
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.lsvAgrupa)
        Me._fmeAux_2.Controls.Add(Me.dtpMesAnoAgru)
        Me._fmeAux_2.Controls.Add(Me._lblAux_6)
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2,Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(6, 333)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(396, 150)
        Me._fmeAux_2.TabIndex = 24
        Me._fmeAux_2.TabStop = false
        Me._fmeAux_2.Text = "Por Agrupamento"
        '
        'lsvAgrupa
        '
        Me.lsvAgrupa.BackColor = System.Drawing.SystemColors.Window
        Me.lsvAgrupa.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lsvAgrupa.CheckBoxes = true
        Me.lsvAgrupa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lsvAgrupa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsvAgrupa.FullRowSelect = true
        Me.lsvAgrupa.GridLines = true
        Me.lsvAgrupa.HideSelection = false
        Me.lsvAgrupa.LabelWrap = false
        Me.lsvAgrupa.Location = New System.Drawing.Point(5, 39)
        Me.lsvAgrupa.Name = "lsvAgrupa"
        Me.lsvAgrupa.Size = New System.Drawing.Size(386, 108)
        Me.lsvAgrupa.TabIndex = 27
        Me.lsvAgrupa.UseCompatibleStateImageBehavior = false
        Me.lsvAgrupa.View = System.Windows.Forms.View.Details
        '
        'dtpMesAnoAgru
        '
        Me.dtpMesAnoAgru.Location = New System.Drawing.Point(51, 15)
        Me.dtpMesAnoAgru.Name = "dtpMesAnoAgru"
        Me.dtpMesAnoAgru.Size = New System.Drawing.Size(66, 21)
        Me.dtpMesAnoAgru.TabIndex = 26
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = true
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6,Short))
        Me._lblAux_6.Location = New System.Drawing.Point(5, 19)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(53, 13)
        Me._lblAux_6.TabIndex = 25
        Me._lblAux_6.Text = "Mês/Ano:"
        '
        'opbAgrupa
        '
        Me.opbAgrupa.BackColor = System.Drawing.SystemColors.Control
        Me.opbAgrupa.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbAgrupa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbAgrupa.Location = New System.Drawing.Point(169, 12)
        Me.opbAgrupa.Name = "opbAgrupa"
        Me.opbAgrupa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbAgrupa.Size = New System.Drawing.Size(112, 18)
        Me.opbAgrupa.TabIndex = 2
        Me.opbAgrupa.TabStop = true
        Me.opbAgrupa.Text = "por Agrupamento"
        Me.opbAgrupa.UseVisualStyleBackColor = false
        '
        'opbRota
        '
        Me.opbRota.BackColor = System.Drawing.SystemColors.Control
        Me.opbRota.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbRota.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbRota.Location = New System.Drawing.Point(94, 12)
        Me.opbRota.Name = "opbRota"
        Me.opbRota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbRota.Size = New System.Drawing.Size(77, 17)
        Me.opbRota.TabIndex = 1
        Me.opbRota.TabStop = true
        Me.opbRota.Text = "por Rota"
        Me.opbRota.UseVisualStyleBackColor = false
        '
        'opbIndividual
        '
        Me.opbIndividual.BackColor = System.Drawing.SystemColors.Control
        Me.opbIndividual.Checked = true
        Me.opbIndividual.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbIndividual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbIndividual.Location = New System.Drawing.Point(6, 12)
        Me.opbIndividual.Name = "opbIndividual"
        Me.opbIndividual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbIndividual.Size = New System.Drawing.Size(90, 16)
        Me.opbIndividual.TabIndex = 0
        Me.opbIndividual.TabStop = true
        Me.opbIndividual.Text = "Identificador"
        Me.opbIndividual.UseVisualStyleBackColor = false
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(330, 530)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 29
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = false
        '
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Location = New System.Drawing.Point(251, 530)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(73, 25)
        Me.cmdProcessar.TabIndex = 28
        Me.cmdProcessar.Text = "&Processar"
        Me.cmdProcessar.UseVisualStyleBackColor = false
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.txtZona)
        Me._fmeAux_0.Controls.Add(Me.txtLivro)
        Me._fmeAux_0.Controls.Add(Me.txtConta)
        Me._fmeAux_0.Controls.Add(Me.txtMesAno)
        Me._fmeAux_0.Controls.Add(Me.txtNumNf)
        Me._fmeAux_0.Controls.Add(Me.txtNome)
        Me._fmeAux_0.Controls.Add(Me.cmdBuscaIndi)
        Me._fmeAux_0.Controls.Add(Me.txtTa)
        Me._fmeAux_0.Controls.Add(Me._lblAux_0)
        Me._fmeAux_0.Controls.Add(Me._lblAux_1)
        Me._fmeAux_0.Controls.Add(Me._lblAux_2)
        Me._fmeAux_0.Controls.Add(Me._lblAux_3)
        Me._fmeAux_0.Controls.Add(Me._lblAux_4)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0,Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(6, 31)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(396, 104)
        Me._fmeAux_0.TabIndex = 3
        Me._fmeAux_0.TabStop = false
        Me._fmeAux_0.Text = "Individual"
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = true
        Me.txtZona.BackColor = System.Drawing.SystemColors.Control
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(142, 32)
        Me.txtZona.MaxLength = 0
        Me.txtZona.Name = "txtZona"
        Me.txtZona.ReadOnly = true
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(37, 21)
        Me.txtZona.TabIndex = 8
        Me.txtZona.TabStop = false
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = true
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Control
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(183, 32)
        Me.txtLivro.MaxLength = 0
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.ReadOnly = true
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(28, 21)
        Me.txtLivro.TabIndex = 9
        Me.txtLivro.TabStop = false
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = true
        Me.txtConta.BackColor = System.Drawing.SystemColors.Control
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(215, 32)
        Me.txtConta.MaxLength = 0
        Me.txtConta.Name = "txtConta"
        Me.txtConta.ReadOnly = true
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(57, 21)
        Me.txtConta.TabIndex = 10
        Me.txtConta.TabStop = false
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMesAno
        '
        Me.txtMesAno.AcceptsReturn = true
        Me.txtMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMesAno.Location = New System.Drawing.Point(276, 32)
        Me.txtMesAno.MaxLength = 7
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.ReadOnly = true
        Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMesAno.Size = New System.Drawing.Size(81, 21)
        Me.txtMesAno.TabIndex = 12
        Me.txtMesAno.TabStop = false
        Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNumNf
        '
        Me.txtNumNf.AcceptsReturn = true
        Me.txtNumNf.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumNf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumNf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtNumNf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumNf.Location = New System.Drawing.Point(8, 30)
        Me.txtNumNf.MaxLength = 9
        Me.txtNumNf.Name = "txtNumNf"
        Me.txtNumNf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumNf.Size = New System.Drawing.Size(88, 21)
        Me.txtNumNf.TabIndex = 5
        Me.txtNumNf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = true
        Me.txtNome.BackColor = System.Drawing.SystemColors.Control
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.Enabled = false
        Me.txtNome.ForeColor = System.Drawing.SystemColors.Control
        Me.txtNome.Location = New System.Drawing.Point(8, 71)
        Me.txtNome.MaxLength = 0
        Me.txtNome.Name = "txtNome"
        Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNome.Size = New System.Drawing.Size(380, 21)
        Me.txtNome.TabIndex = 16
        Me.txtNome.TabStop = false
        '
        'cmdBuscaIndi
        '
        Me.cmdBuscaIndi.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscaIndi.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBuscaIndi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscaIndi.Location = New System.Drawing.Point(97, 31)
        Me.cmdBuscaIndi.Name = "cmdBuscaIndi"
        Me.cmdBuscaIndi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBuscaIndi.Size = New System.Drawing.Size(28, 22)
        Me.cmdBuscaIndi.TabIndex = 6
        Me.cmdBuscaIndi.Text = "..."
        Me.cmdBuscaIndi.UseVisualStyleBackColor = false
        '
        'txtTa
        '
        Me.txtTa.AcceptsReturn = true
        Me.txtTa.BackColor = System.Drawing.SystemColors.Control
        Me.txtTa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTa.Location = New System.Drawing.Point(360, 32)
        Me.txtTa.MaxLength = 0
        Me.txtTa.Name = "txtTa"
        Me.txtTa.ReadOnly = true
        Me.txtTa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTa.Size = New System.Drawing.Size(28, 21)
        Me.txtTa.TabIndex = 14
        Me.txtTa.TabStop = false
        Me.txtTa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_0
        '
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0,Short))
        Me._lblAux_0.Location = New System.Drawing.Point(142, 16)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(74, 16)
        Me._lblAux_0.TabIndex = 7
        Me._lblAux_0.Text = "Identificador"
        '
        '_lblAux_1
        '
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1,Short))
        Me._lblAux_1.Location = New System.Drawing.Point(8, 55)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(74, 16)
        Me._lblAux_1.TabIndex = 15
        Me._lblAux_1.Text = "Nome"
        '
        '_lblAux_2
        '
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2,Short))
        Me._lblAux_2.Location = New System.Drawing.Point(278, 16)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(74, 16)
        Me._lblAux_2.TabIndex = 11
        Me._lblAux_2.Text = "Mês/Ano Fat."
        '
        '_lblAux_3
        '
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3,Short))
        Me._lblAux_3.Location = New System.Drawing.Point(8, 16)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(74, 16)
        Me._lblAux_3.TabIndex = 4
        Me._lblAux_3.Text = "Número N.F."
        '
        '_lblAux_4
        '
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4,Short))
        Me._lblAux_4.Location = New System.Drawing.Point(360, 16)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(17, 16)
        Me._lblAux_4.TabIndex = 13
        Me._lblAux_4.Text = "Gr."
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.chktodasrotas)
        Me._fmeAux_1.Controls.Add(Me.chkSomenteMicroGeracao)
        Me._fmeAux_1.Controls.Add(Me.cmdBuscaRota)
        Me._fmeAux_1.Controls.Add(Me.dtpMesAno)
        Me._fmeAux_1.Controls.Add(Me.lsvRotas)
        Me._fmeAux_1.Controls.Add(Me.lblTotFat)
        Me._fmeAux_1.Controls.Add(Me._lblAux_5)
        Me._fmeAux_1.Controls.Add(Me.lblMensagem)
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1,Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(6, 139)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(396, 193)
        Me._fmeAux_1.TabIndex = 17
        Me._fmeAux_1.TabStop = false
        Me._fmeAux_1.Text = "Por Rota"
        '
        'chktodasrotas
        '
        Me.chktodasrotas.AutoSize = true
        Me.chktodasrotas.Location = New System.Drawing.Point(11, 59)
        Me.chktodasrotas.Name = "chktodasrotas"
        Me.chktodasrotas.Size = New System.Drawing.Size(100, 17)
        Me.chktodasrotas.TabIndex = 31
        Me.chktodasrotas.Text = "Todas as Rotas"
        Me.chktodasrotas.UseVisualStyleBackColor = true
        '
        'chkSomenteMicroGeracao
        '
        Me.chkSomenteMicroGeracao.BackColor = System.Drawing.SystemColors.Control
        Me.chkSomenteMicroGeracao.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSomenteMicroGeracao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSomenteMicroGeracao.Location = New System.Drawing.Point(10, 168)
        Me.chkSomenteMicroGeracao.Name = "chkSomenteMicroGeracao"
        Me.chkSomenteMicroGeracao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSomenteMicroGeracao.Size = New System.Drawing.Size(99, 17)
        Me.chkSomenteMicroGeracao.TabIndex = 30
        Me.chkSomenteMicroGeracao.TabStop = false
        Me.chkSomenteMicroGeracao.Text = "Micro Geração"
        Me.chkSomenteMicroGeracao.UseVisualStyleBackColor = false
        '
        'cmdBuscaRota
        '
        Me.cmdBuscaRota.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscaRota.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBuscaRota.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscaRota.Location = New System.Drawing.Point(106, 29)
        Me.cmdBuscaRota.Name = "cmdBuscaRota"
        Me.cmdBuscaRota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBuscaRota.Size = New System.Drawing.Size(28, 23)
        Me.cmdBuscaRota.TabIndex = 20
        Me.cmdBuscaRota.Text = "..."
        Me.cmdBuscaRota.UseVisualStyleBackColor = false
        '
        'dtpMesAno
        '
        Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpMesAno.Location = New System.Drawing.Point(8, 29)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(101, 21)
        Me.dtpMesAno.TabIndex = 19
        '
        'lsvRotas
        '
        Me.lsvRotas.BackColor = System.Drawing.SystemColors.Window
        Me.lsvRotas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lsvRotas.CheckBoxes = true
        Me.lsvRotas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lsvRotas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsvRotas.FullRowSelect = true
        Me.lsvRotas.GridLines = true
        Me.lsvRotas.HideSelection = false
        Me.lsvRotas.LabelWrap = false
        Me.lsvRotas.Location = New System.Drawing.Point(8, 79)
        Me.lsvRotas.Name = "lsvRotas"
        Me.lsvRotas.Size = New System.Drawing.Size(186, 83)
        Me.lsvRotas.TabIndex = 21
        Me.lsvRotas.UseCompatibleStateImageBehavior = false
        Me.lsvRotas.View = System.Windows.Forms.View.Details
        '
        'lblTotFat
        '
        Me.lblTotFat.BackColor = System.Drawing.Color.Transparent
        Me.lblTotFat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotFat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotFat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotFat.Location = New System.Drawing.Point(121, 165)
        Me.lblTotFat.Name = "lblTotFat"
        Me.lblTotFat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotFat.Size = New System.Drawing.Size(73, 21)
        Me.lblTotFat.TabIndex = 23
        '
        '_lblAux_5
        '
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5,Short))
        Me._lblAux_5.Location = New System.Drawing.Point(7, 12)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(74, 16)
        Me._lblAux_5.TabIndex = 18
        Me._lblAux_5.Text = "Mês/Ano:"
        '
        'lblMensagem
        '
        Me.lblMensagem.BackColor = System.Drawing.Color.Transparent
        Me.lblMensagem.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMensagem.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblMensagem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblMensagem.Location = New System.Drawing.Point(199, 24)
        Me.lblMensagem.Name = "lblMensagem"
        Me.lblMensagem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMensagem.Size = New System.Drawing.Size(189, 160)
        Me.lblMensagem.TabIndex = 22
        Me.lblMensagem.Text = resources.GetString("lblMensagem.Text")
        Me.lblMensagem.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ProgressBar
        '
        Me.ProgressBar.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ProgressBar.Location = New System.Drawing.Point(6, 503)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(352, 17)
        Me.ProgressBar.TabIndex = 58
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(734, 503)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(0, 17)
        Me.lblPerc.TabIndex = 59
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(6, 483)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(393, 20)
        Me.lblInfo.TabIndex = 57
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(354, 503)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(45, 17)
        Me.Label1.TabIndex = 60
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmDesFaturamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(409, 556)
        Me.ControlBox = false
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.chkSomenteBaixaRenda)
        Me.Controls.Add(Me._fmeAux_2)
        Me.Controls.Add(Me.opbAgrupa)
        Me.Controls.Add(Me.opbRota)
        Me.Controls.Add(Me.opbIndividual)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmDesFaturamento"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Volta a fatura da arrecadação para faturamento"
        Me._fmeAux_2.ResumeLayout(false)
        Me._fmeAux_2.PerformLayout
        Me._fmeAux_0.ResumeLayout(false)
        Me._fmeAux_0.PerformLayout
        Me._fmeAux_1.ResumeLayout(false)
        Me._fmeAux_1.PerformLayout
        CType(Me.fmeAux,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblAux,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents chktodasrotas As System.Windows.Forms.CheckBox
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
#End Region
End Class
