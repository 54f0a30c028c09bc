<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroMicroGeracaoDistribuida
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
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdParaBaixo As System.Windows.Forms.Button
	Public WithEvents cmdParaCima As System.Windows.Forms.Button
	Public WithEvents cmdRemeveGrade As System.Windows.Forms.Button
	Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
    Public WithEvents txtClasseIdD As System.Windows.Forms.TextBox
    Public WithEvents txtGrupoD As System.Windows.Forms.TextBox
    Public WithEvents txtValor As System.Windows.Forms.TextBox
    Public WithEvents cmdLocalizaZlcD As System.Windows.Forms.Button
    Public WithEvents cmdAdicionaGrade As System.Windows.Forms.Button
    Public WithEvents txtClasseDsD As System.Windows.Forms.TextBox
    Public WithEvents txtTaD As System.Windows.Forms.TextBox
    Public WithEvents txtContaD As System.Windows.Forms.TextBox
    Public WithEvents txtLivroD As System.Windows.Forms.TextBox
    Public WithEvents txtZonaD As System.Windows.Forms.TextBox
    Public WithEvents txtNomeD As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents txtClasseIdM As System.Windows.Forms.TextBox
    Public WithEvents txtGrupoM As System.Windows.Forms.TextBox
    Public WithEvents cmdLocalizaZlcM As System.Windows.Forms.Button
    Public WithEvents txtClasseDsM As System.Windows.Forms.TextBox
    Public WithEvents txtTaM As System.Windows.Forms.TextBox
    Public WithEvents txtContaM As System.Windows.Forms.TextBox
    Public WithEvents txtLivroM As System.Windows.Forms.TextBox
    Public WithEvents txtZonaM As System.Windows.Forms.TextBox
    Public WithEvents txtNomeM As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroMicroGeracaoDistribuida))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
        Me.cmdParaBaixo = New System.Windows.Forms.Button()
        Me.cmdParaCima = New System.Windows.Forms.Button()
        Me.cmdRemeveGrade = New System.Windows.Forms.Button()
        Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me.chkSupridora = New System.Windows.Forms.CheckBox()
        Me.txtClasseIdD = New System.Windows.Forms.TextBox()
        Me.txtGrupoD = New System.Windows.Forms.TextBox()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.cmdLocalizaZlcD = New System.Windows.Forms.Button()
        Me.cmdAdicionaGrade = New System.Windows.Forms.Button()
        Me.txtClasseDsD = New System.Windows.Forms.TextBox()
        Me.txtTaD = New System.Windows.Forms.TextBox()
        Me.txtContaD = New System.Windows.Forms.TextBox()
        Me.txtLivroD = New System.Windows.Forms.TextBox()
        Me.txtZonaD = New System.Windows.Forms.TextBox()
        Me.txtNomeD = New System.Windows.Forms.TextBox()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.txtClasseIdM = New System.Windows.Forms.TextBox()
        Me.txtGrupoM = New System.Windows.Forms.TextBox()
        Me.cmdLocalizaZlcM = New System.Windows.Forms.Button()
        Me.txtClasseDsM = New System.Windows.Forms.TextBox()
        Me.txtTaM = New System.Windows.Forms.TextBox()
        Me.txtContaM = New System.Windows.Forms.TextBox()
        Me.txtLivroM = New System.Windows.Forms.TextBox()
        Me.txtZonaM = New System.Windows.Forms.TextBox()
        Me.txtNomeM = New System.Windows.Forms.TextBox()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._fmeAux_2.SuspendLayout()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fmeAux_1.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Location = New System.Drawing.Point(0, 7)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
        Me.cmdSalvar.TabIndex = 31
        Me.cmdSalvar.Text = "&Salvar"
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(73, 7)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 32
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.cmdParaBaixo)
        Me._fmeAux_2.Controls.Add(Me.cmdParaCima)
        Me._fmeAux_2.Controls.Add(Me.cmdRemeveGrade)
        Me._fmeAux_2.Controls.Add(Me.mfgDados)
        Me._fmeAux_2.Controls.Add(Me._lblAux_2)
        Me._fmeAux_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(5, 239)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(375, 265)
        Me._fmeAux_2.TabIndex = 25
        Me._fmeAux_2.TabStop = False
        Me._fmeAux_2.Text = "Lista das U.C. Beneficiárias"
        '
        'cmdParaBaixo
        '
        Me.cmdParaBaixo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdParaBaixo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdParaBaixo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdParaBaixo.Image = CType(resources.GetObject("cmdParaBaixo.Image"), System.Drawing.Image)
        Me.cmdParaBaixo.Location = New System.Drawing.Point(312, 10)
        Me.cmdParaBaixo.Name = "cmdParaBaixo"
        Me.cmdParaBaixo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdParaBaixo.Size = New System.Drawing.Size(29, 27)
        Me.cmdParaBaixo.TabIndex = 29
        Me.cmdParaBaixo.TabStop = False
        Me.cmdParaBaixo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdParaBaixo.UseVisualStyleBackColor = False
        '
        'cmdParaCima
        '
        Me.cmdParaCima.BackColor = System.Drawing.SystemColors.Control
        Me.cmdParaCima.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdParaCima.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdParaCima.Image = CType(resources.GetObject("cmdParaCima.Image"), System.Drawing.Image)
        Me.cmdParaCima.Location = New System.Drawing.Point(283, 10)
        Me.cmdParaCima.Name = "cmdParaCima"
        Me.cmdParaCima.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdParaCima.Size = New System.Drawing.Size(29, 27)
        Me.cmdParaCima.TabIndex = 28
        Me.cmdParaCima.TabStop = False
        Me.cmdParaCima.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdParaCima.UseVisualStyleBackColor = False
        '
        'cmdRemeveGrade
        '
        Me.cmdRemeveGrade.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRemeveGrade.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemeveGrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRemeveGrade.Image = CType(resources.GetObject("cmdRemeveGrade.Image"), System.Drawing.Image)
        Me.cmdRemeveGrade.Location = New System.Drawing.Point(341, 10)
        Me.cmdRemeveGrade.Name = "cmdRemeveGrade"
        Me.cmdRemeveGrade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemeveGrade.Size = New System.Drawing.Size(29, 27)
        Me.cmdRemeveGrade.TabIndex = 30
        Me.cmdRemeveGrade.TabStop = False
        Me.cmdRemeveGrade.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdRemeveGrade.UseVisualStyleBackColor = False
        '
        'mfgDados
        '
        Me.mfgDados.Location = New System.Drawing.Point(6, 38)
        Me.mfgDados.Name = "mfgDados"
        Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDados.Size = New System.Drawing.Size(364, 223)
        Me.mfgDados.TabIndex = 26
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(68, 17)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(206, 13)
        Me._lblAux_2.TabIndex = 27
        Me._lblAux_2.Text = "Altera a Ordem ou Remove a Linha:"
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.chkSupridora)
        Me._fmeAux_1.Controls.Add(Me.txtClasseIdD)
        Me._fmeAux_1.Controls.Add(Me.txtGrupoD)
        Me._fmeAux_1.Controls.Add(Me.txtValor)
        Me._fmeAux_1.Controls.Add(Me.cmdLocalizaZlcD)
        Me._fmeAux_1.Controls.Add(Me.cmdAdicionaGrade)
        Me._fmeAux_1.Controls.Add(Me.txtClasseDsD)
        Me._fmeAux_1.Controls.Add(Me.txtTaD)
        Me._fmeAux_1.Controls.Add(Me.txtContaD)
        Me._fmeAux_1.Controls.Add(Me.txtLivroD)
        Me._fmeAux_1.Controls.Add(Me.txtZonaD)
        Me._fmeAux_1.Controls.Add(Me.txtNomeD)
        Me._fmeAux_1.Controls.Add(Me._lblAux_1)
        Me._fmeAux_1.Controls.Add(Me._lblAux_0)
        Me._fmeAux_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(5, 140)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(375, 99)
        Me._fmeAux_1.TabIndex = 11
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Dados da U.C."
        '
        'chkSupridora
        '
        Me.chkSupridora.AutoSize = True
        Me.chkSupridora.Location = New System.Drawing.Point(216, -1)
        Me.chkSupridora.Name = "chkSupridora"
        Me.chkSupridora.Size = New System.Drawing.Size(148, 17)
        Me.chkSupridora.TabIndex = 25
        Me.chkSupridora.Text = "Enviar para Supridora"
        Me.chkSupridora.UseVisualStyleBackColor = True
        '
        'txtClasseIdD
        '
        Me.txtClasseIdD.AcceptsReturn = True
        Me.txtClasseIdD.BackColor = System.Drawing.SystemColors.Control
        Me.txtClasseIdD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtClasseIdD.ForeColor = System.Drawing.Color.Black
        Me.txtClasseIdD.Location = New System.Drawing.Point(7, 67)
        Me.txtClasseIdD.MaxLength = 0
        Me.txtClasseIdD.Name = "txtClasseIdD"
        Me.txtClasseIdD.ReadOnly = True
        Me.txtClasseIdD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtClasseIdD.Size = New System.Drawing.Size(61, 21)
        Me.txtClasseIdD.TabIndex = 21
        Me.txtClasseIdD.TabStop = False
        Me.txtClasseIdD.Tag = "consum"
        '
        'txtGrupoD
        '
        Me.txtGrupoD.AcceptsReturn = True
        Me.txtGrupoD.BackColor = System.Drawing.SystemColors.Control
        Me.txtGrupoD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGrupoD.ForeColor = System.Drawing.Color.Black
        Me.txtGrupoD.Location = New System.Drawing.Point(292, 67)
        Me.txtGrupoD.MaxLength = 0
        Me.txtGrupoD.Name = "txtGrupoD"
        Me.txtGrupoD.ReadOnly = True
        Me.txtGrupoD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGrupoD.Size = New System.Drawing.Size(19, 21)
        Me.txtGrupoD.TabIndex = 23
        Me.txtGrupoD.TabStop = False
        Me.txtGrupoD.Tag = "consum"
        Me.txtGrupoD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtValor
        '
        Me.txtValor.AcceptsReturn = True
        Me.txtValor.BackColor = System.Drawing.SystemColors.Window
        Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.Location = New System.Drawing.Point(229, 18)
        Me.txtValor.MaxLength = 0
        Me.txtValor.Name = "txtValor"
        Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValor.Size = New System.Drawing.Size(108, 21)
        Me.txtValor.TabIndex = 18
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdLocalizaZlcD
        '
        Me.cmdLocalizaZlcD.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizaZlcD.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizaZlcD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizaZlcD.Image = CType(resources.GetObject("cmdLocalizaZlcD.Image"), System.Drawing.Image)
        Me.cmdLocalizaZlcD.Location = New System.Drawing.Point(169, 16)
        Me.cmdLocalizaZlcD.Name = "cmdLocalizaZlcD"
        Me.cmdLocalizaZlcD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizaZlcD.Size = New System.Drawing.Size(29, 27)
        Me.cmdLocalizaZlcD.TabIndex = 16
        Me.cmdLocalizaZlcD.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizaZlcD.UseVisualStyleBackColor = False
        '
        'cmdAdicionaGrade
        '
        Me.cmdAdicionaGrade.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdicionaGrade.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdicionaGrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdicionaGrade.Image = CType(resources.GetObject("cmdAdicionaGrade.Image"), System.Drawing.Image)
        Me.cmdAdicionaGrade.Location = New System.Drawing.Point(339, 16)
        Me.cmdAdicionaGrade.Name = "cmdAdicionaGrade"
        Me.cmdAdicionaGrade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdicionaGrade.Size = New System.Drawing.Size(29, 27)
        Me.cmdAdicionaGrade.TabIndex = 19
        Me.cmdAdicionaGrade.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAdicionaGrade.UseVisualStyleBackColor = False
        '
        'txtClasseDsD
        '
        Me.txtClasseDsD.AcceptsReturn = True
        Me.txtClasseDsD.BackColor = System.Drawing.SystemColors.Control
        Me.txtClasseDsD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtClasseDsD.ForeColor = System.Drawing.Color.Black
        Me.txtClasseDsD.Location = New System.Drawing.Point(71, 67)
        Me.txtClasseDsD.MaxLength = 0
        Me.txtClasseDsD.Name = "txtClasseDsD"
        Me.txtClasseDsD.ReadOnly = True
        Me.txtClasseDsD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtClasseDsD.Size = New System.Drawing.Size(220, 21)
        Me.txtClasseDsD.TabIndex = 22
        Me.txtClasseDsD.TabStop = False
        Me.txtClasseDsD.Tag = "consum"
        '
        'txtTaD
        '
        Me.txtTaD.AcceptsReturn = True
        Me.txtTaD.BackColor = System.Drawing.SystemColors.Control
        Me.txtTaD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTaD.ForeColor = System.Drawing.Color.Black
        Me.txtTaD.Location = New System.Drawing.Point(312, 67)
        Me.txtTaD.MaxLength = 0
        Me.txtTaD.Name = "txtTaD"
        Me.txtTaD.ReadOnly = True
        Me.txtTaD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTaD.Size = New System.Drawing.Size(57, 21)
        Me.txtTaD.TabIndex = 24
        Me.txtTaD.TabStop = False
        Me.txtTaD.Tag = "consum"
        Me.txtTaD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtContaD
        '
        Me.txtContaD.AcceptsReturn = True
        Me.txtContaD.BackColor = System.Drawing.SystemColors.Window
        Me.txtContaD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContaD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContaD.Location = New System.Drawing.Point(113, 19)
        Me.txtContaD.MaxLength = 6
        Me.txtContaD.Name = "txtContaD"
        Me.txtContaD.ReadOnly = True
        Me.txtContaD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtContaD.Size = New System.Drawing.Size(53, 21)
        Me.txtContaD.TabIndex = 15
        Me.txtContaD.TabStop = False
        Me.txtContaD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivroD
        '
        Me.txtLivroD.AcceptsReturn = True
        Me.txtLivroD.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivroD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivroD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivroD.Location = New System.Drawing.Point(82, 19)
        Me.txtLivroD.MaxLength = 2
        Me.txtLivroD.Name = "txtLivroD"
        Me.txtLivroD.ReadOnly = True
        Me.txtLivroD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivroD.Size = New System.Drawing.Size(29, 21)
        Me.txtLivroD.TabIndex = 14
        Me.txtLivroD.TabStop = False
        Me.txtLivroD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtZonaD
        '
        Me.txtZonaD.AcceptsReturn = True
        Me.txtZonaD.BackColor = System.Drawing.SystemColors.Window
        Me.txtZonaD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZonaD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZonaD.Location = New System.Drawing.Point(42, 19)
        Me.txtZonaD.MaxLength = 3
        Me.txtZonaD.Name = "txtZonaD"
        Me.txtZonaD.ReadOnly = True
        Me.txtZonaD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZonaD.Size = New System.Drawing.Size(38, 21)
        Me.txtZonaD.TabIndex = 13
        Me.txtZonaD.TabStop = False
        Me.txtZonaD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNomeD
        '
        Me.txtNomeD.AcceptsReturn = True
        Me.txtNomeD.BackColor = System.Drawing.SystemColors.Control
        Me.txtNomeD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomeD.ForeColor = System.Drawing.Color.Black
        Me.txtNomeD.Location = New System.Drawing.Point(7, 43)
        Me.txtNomeD.MaxLength = 0
        Me.txtNomeD.Name = "txtNomeD"
        Me.txtNomeD.ReadOnly = True
        Me.txtNomeD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomeD.Size = New System.Drawing.Size(361, 21)
        Me.txtNomeD.TabIndex = 20
        Me.txtNomeD.TabStop = False
        Me.txtNomeD.Tag = "consum"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(200, 22)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(23, 13)
        Me._lblAux_1.TabIndex = 17
        Me._lblAux_1.Text = "%:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(7, 23)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(42, 13)
        Me._lblAux_0.TabIndex = 12
        Me._lblAux_0.Text = "Z.L.C:"
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.txtClasseIdM)
        Me._fmeAux_0.Controls.Add(Me.txtGrupoM)
        Me._fmeAux_0.Controls.Add(Me.cmdLocalizaZlcM)
        Me._fmeAux_0.Controls.Add(Me.txtClasseDsM)
        Me._fmeAux_0.Controls.Add(Me.txtTaM)
        Me._fmeAux_0.Controls.Add(Me.txtContaM)
        Me._fmeAux_0.Controls.Add(Me.txtLivroM)
        Me._fmeAux_0.Controls.Add(Me.txtZonaM)
        Me._fmeAux_0.Controls.Add(Me.txtNomeM)
        Me._fmeAux_0.Controls.Add(Me._lblAux_3)
        Me._fmeAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(5, 41)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(375, 99)
        Me._fmeAux_0.TabIndex = 0
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Dados da Micro Geração"
        '
        'txtClasseIdM
        '
        Me.txtClasseIdM.AcceptsReturn = True
        Me.txtClasseIdM.BackColor = System.Drawing.SystemColors.Control
        Me.txtClasseIdM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtClasseIdM.ForeColor = System.Drawing.Color.Black
        Me.txtClasseIdM.Location = New System.Drawing.Point(7, 69)
        Me.txtClasseIdM.MaxLength = 0
        Me.txtClasseIdM.Name = "txtClasseIdM"
        Me.txtClasseIdM.ReadOnly = True
        Me.txtClasseIdM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtClasseIdM.Size = New System.Drawing.Size(61, 21)
        Me.txtClasseIdM.TabIndex = 9
        Me.txtClasseIdM.TabStop = False
        Me.txtClasseIdM.Tag = "consum"
        '
        'txtGrupoM
        '
        Me.txtGrupoM.AcceptsReturn = True
        Me.txtGrupoM.BackColor = System.Drawing.SystemColors.Control
        Me.txtGrupoM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGrupoM.ForeColor = System.Drawing.Color.Black
        Me.txtGrupoM.Location = New System.Drawing.Point(291, 19)
        Me.txtGrupoM.MaxLength = 0
        Me.txtGrupoM.Name = "txtGrupoM"
        Me.txtGrupoM.ReadOnly = True
        Me.txtGrupoM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGrupoM.Size = New System.Drawing.Size(19, 21)
        Me.txtGrupoM.TabIndex = 6
        Me.txtGrupoM.TabStop = False
        Me.txtGrupoM.Tag = "consum"
        Me.txtGrupoM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdLocalizaZlcM
        '
        Me.cmdLocalizaZlcM.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizaZlcM.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizaZlcM.Enabled = False
        Me.cmdLocalizaZlcM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizaZlcM.Image = CType(resources.GetObject("cmdLocalizaZlcM.Image"), System.Drawing.Image)
        Me.cmdLocalizaZlcM.Location = New System.Drawing.Point(185, 16)
        Me.cmdLocalizaZlcM.Name = "cmdLocalizaZlcM"
        Me.cmdLocalizaZlcM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizaZlcM.Size = New System.Drawing.Size(29, 27)
        Me.cmdLocalizaZlcM.TabIndex = 5
        Me.cmdLocalizaZlcM.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizaZlcM.UseVisualStyleBackColor = False
        '
        'txtClasseDsM
        '
        Me.txtClasseDsM.AcceptsReturn = True
        Me.txtClasseDsM.BackColor = System.Drawing.SystemColors.Control
        Me.txtClasseDsM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtClasseDsM.ForeColor = System.Drawing.Color.Black
        Me.txtClasseDsM.Location = New System.Drawing.Point(69, 69)
        Me.txtClasseDsM.MaxLength = 0
        Me.txtClasseDsM.Name = "txtClasseDsM"
        Me.txtClasseDsM.ReadOnly = True
        Me.txtClasseDsM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtClasseDsM.Size = New System.Drawing.Size(298, 21)
        Me.txtClasseDsM.TabIndex = 10
        Me.txtClasseDsM.TabStop = False
        Me.txtClasseDsM.Tag = "consum"
        '
        'txtTaM
        '
        Me.txtTaM.AcceptsReturn = True
        Me.txtTaM.BackColor = System.Drawing.SystemColors.Control
        Me.txtTaM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTaM.ForeColor = System.Drawing.Color.Black
        Me.txtTaM.Location = New System.Drawing.Point(311, 19)
        Me.txtTaM.MaxLength = 0
        Me.txtTaM.Name = "txtTaM"
        Me.txtTaM.ReadOnly = True
        Me.txtTaM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTaM.Size = New System.Drawing.Size(57, 21)
        Me.txtTaM.TabIndex = 7
        Me.txtTaM.TabStop = False
        Me.txtTaM.Tag = "consum"
        Me.txtTaM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtContaM
        '
        Me.txtContaM.AcceptsReturn = True
        Me.txtContaM.BackColor = System.Drawing.SystemColors.Window
        Me.txtContaM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContaM.Enabled = False
        Me.txtContaM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContaM.Location = New System.Drawing.Point(125, 19)
        Me.txtContaM.MaxLength = 6
        Me.txtContaM.Name = "txtContaM"
        Me.txtContaM.ReadOnly = True
        Me.txtContaM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtContaM.Size = New System.Drawing.Size(57, 21)
        Me.txtContaM.TabIndex = 4
        Me.txtContaM.TabStop = False
        Me.txtContaM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivroM
        '
        Me.txtLivroM.AcceptsReturn = True
        Me.txtLivroM.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivroM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivroM.Enabled = False
        Me.txtLivroM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivroM.Location = New System.Drawing.Point(94, 19)
        Me.txtLivroM.MaxLength = 2
        Me.txtLivroM.Name = "txtLivroM"
        Me.txtLivroM.ReadOnly = True
        Me.txtLivroM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivroM.Size = New System.Drawing.Size(29, 21)
        Me.txtLivroM.TabIndex = 3
        Me.txtLivroM.TabStop = False
        Me.txtLivroM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtZonaM
        '
        Me.txtZonaM.AcceptsReturn = True
        Me.txtZonaM.BackColor = System.Drawing.SystemColors.Window
        Me.txtZonaM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZonaM.Enabled = False
        Me.txtZonaM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZonaM.Location = New System.Drawing.Point(55, 19)
        Me.txtZonaM.MaxLength = 3
        Me.txtZonaM.Name = "txtZonaM"
        Me.txtZonaM.ReadOnly = True
        Me.txtZonaM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZonaM.Size = New System.Drawing.Size(38, 21)
        Me.txtZonaM.TabIndex = 2
        Me.txtZonaM.TabStop = False
        Me.txtZonaM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNomeM
        '
        Me.txtNomeM.AcceptsReturn = True
        Me.txtNomeM.BackColor = System.Drawing.SystemColors.Control
        Me.txtNomeM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomeM.ForeColor = System.Drawing.Color.Black
        Me.txtNomeM.Location = New System.Drawing.Point(7, 43)
        Me.txtNomeM.MaxLength = 0
        Me.txtNomeM.Name = "txtNomeM"
        Me.txtNomeM.ReadOnly = True
        Me.txtNomeM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomeM.Size = New System.Drawing.Size(361, 21)
        Me.txtNomeM.TabIndex = 8
        Me.txtNomeM.TabStop = False
        Me.txtNomeM.Tag = "consum"
        '
        '_lblAux_3
        '
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(7, 23)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(42, 13)
        Me._lblAux_3.TabIndex = 1
        Me._lblAux_3.Text = "Z.L.C:"
        '
        'frmCadastroMicroGeracaoDistribuida
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(384, 512)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me._fmeAux_2)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(400, 551)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 551)
        Me.Name = "frmCadastroMicroGeracaoDistribuida"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Micro Geração Distribuída"
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_2.PerformLayout()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_1.PerformLayout()
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkSupridora As CheckBox
#End Region
End Class
