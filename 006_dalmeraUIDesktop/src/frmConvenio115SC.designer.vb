<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmConvenio115SC
#Region "Windows Form Designer generated code "
    <Global.System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <Global.System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents txtGrupo As System.Windows.Forms.TextBox
    Public WithEvents txtClasse As System.Windows.Forms.TextBox
    Public WithEvents txtFiltroNF As System.Windows.Forms.TextBox
    Public WithEvents txtFiltroLimite As System.Windows.Forms.TextBox
    Public WithEvents cmdTeste As System.Windows.Forms.Button
    Public WithEvents txtNFinicial As System.Windows.Forms.TextBox
    Public WithEvents txtnfFinal As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_6 As System.Windows.Forms.Label
    Public WithEvents _lblAux_7 As System.Windows.Forms.Label
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public WithEvents _lblAux_5 As System.Windows.Forms.Label
    Public WithEvents fmeAjustes As System.Windows.Forms.GroupBox
    Public WithEvents txtItens As System.Windows.Forms.TextBox
    Public WithEvents cmdGerarItens As System.Windows.Forms.Button
    Public WithEvents cmdItens As System.Windows.Forms.Button
    Public WithEvents txtCadastro As System.Windows.Forms.TextBox
    Public WithEvents cmdGerarCadastro As System.Windows.Forms.Button
    Public WithEvents cmdCadastro As System.Windows.Forms.Button
    Public WithEvents cmdMestre As System.Windows.Forms.Button
    Public WithEvents cmdGerarMestre As System.Windows.Forms.Button
    Public WithEvents txtMestre As System.Windows.Forms.TextBox
    Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public dialArqOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents _lblAux_9 As System.Windows.Forms.Label
    Public WithEvents _lblAux_8 As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConvenio115SC))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.txtGrupo = New System.Windows.Forms.TextBox()
        Me.txtClasse = New System.Windows.Forms.TextBox()
        Me.fmeAjustes = New System.Windows.Forms.GroupBox()
        Me.txtFiltroNF = New System.Windows.Forms.TextBox()
        Me.txtFiltroLimite = New System.Windows.Forms.TextBox()
        Me.cmdTeste = New System.Windows.Forms.Button()
        Me.txtNFinicial = New System.Windows.Forms.TextBox()
        Me.txtnfFinal = New System.Windows.Forms.TextBox()
        Me._lblAux_6 = New System.Windows.Forms.Label()
        Me._lblAux_7 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me.txtItens = New System.Windows.Forms.TextBox()
        Me.cmdGerarItens = New System.Windows.Forms.Button()
        Me.cmdItens = New System.Windows.Forms.Button()
        Me.txtCadastro = New System.Windows.Forms.TextBox()
        Me.cmdGerarCadastro = New System.Windows.Forms.Button()
        Me.cmdCadastro = New System.Windows.Forms.Button()
        Me.cmdMestre = New System.Windows.Forms.Button()
        Me.cmdGerarMestre = New System.Windows.Forms.Button()
        Me.txtMestre = New System.Windows.Forms.TextBox()
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog()
        Me._lblAux_9 = New System.Windows.Forms.Label()
        Me._lblAux_8 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fbdConvenio = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmeAjustes.SuspendLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mfgDados
        '
        Me.mfgDados.Location = New System.Drawing.Point(512, 22)
        Me.mfgDados.Name = "mfgDados"
        Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDados.Size = New System.Drawing.Size(427, 279)
        Me.mfgDados.TabIndex = 32
        '
        'txtGrupo
        '
        Me.txtGrupo.AcceptsReturn = True
        Me.txtGrupo.BackColor = System.Drawing.SystemColors.Window
        Me.txtGrupo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGrupo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGrupo.Location = New System.Drawing.Point(423, 215)
        Me.txtGrupo.MaxLength = 0
        Me.txtGrupo.Name = "txtGrupo"
        Me.txtGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGrupo.Size = New System.Drawing.Size(62, 21)
        Me.txtGrupo.TabIndex = 29
        '
        'txtClasse
        '
        Me.txtClasse.AcceptsReturn = True
        Me.txtClasse.BackColor = System.Drawing.SystemColors.Window
        Me.txtClasse.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtClasse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtClasse.Location = New System.Drawing.Point(423, 240)
        Me.txtClasse.MaxLength = 0
        Me.txtClasse.Name = "txtClasse"
        Me.txtClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtClasse.Size = New System.Drawing.Size(62, 21)
        Me.txtClasse.TabIndex = 31
        '
        'fmeAjustes
        '
        Me.fmeAjustes.BackColor = System.Drawing.SystemColors.Control
        Me.fmeAjustes.Controls.Add(Me.txtFiltroNF)
        Me.fmeAjustes.Controls.Add(Me.txtFiltroLimite)
        Me.fmeAjustes.Controls.Add(Me.cmdTeste)
        Me.fmeAjustes.Controls.Add(Me.txtNFinicial)
        Me.fmeAjustes.Controls.Add(Me.txtnfFinal)
        Me.fmeAjustes.Controls.Add(Me._lblAux_6)
        Me.fmeAjustes.Controls.Add(Me._lblAux_7)
        Me.fmeAjustes.Controls.Add(Me._lblAux_4)
        Me.fmeAjustes.Controls.Add(Me._lblAux_5)
        Me.fmeAjustes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAjustes.Location = New System.Drawing.Point(10, 199)
        Me.fmeAjustes.Name = "fmeAjustes"
        Me.fmeAjustes.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeAjustes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeAjustes.Size = New System.Drawing.Size(346, 107)
        Me.fmeAjustes.TabIndex = 18
        Me.fmeAjustes.TabStop = False
        Me.fmeAjustes.Text = "Campos para Ajustar dados quando houver problema"
        '
        'txtFiltroNF
        '
        Me.txtFiltroNF.AcceptsReturn = True
        Me.txtFiltroNF.BackColor = System.Drawing.SystemColors.Window
        Me.txtFiltroNF.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltroNF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFiltroNF.Location = New System.Drawing.Point(41, 66)
        Me.txtFiltroNF.MaxLength = 0
        Me.txtFiltroNF.Name = "txtFiltroNF"
        Me.txtFiltroNF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltroNF.Size = New System.Drawing.Size(81, 21)
        Me.txtFiltroNF.TabIndex = 24
        Me.txtFiltroNF.TabStop = False
        '
        'txtFiltroLimite
        '
        Me.txtFiltroLimite.AcceptsReturn = True
        Me.txtFiltroLimite.BackColor = System.Drawing.SystemColors.Window
        Me.txtFiltroLimite.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFiltroLimite.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFiltroLimite.Location = New System.Drawing.Point(168, 66)
        Me.txtFiltroLimite.MaxLength = 0
        Me.txtFiltroLimite.Name = "txtFiltroLimite"
        Me.txtFiltroLimite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFiltroLimite.Size = New System.Drawing.Size(81, 21)
        Me.txtFiltroLimite.TabIndex = 26
        Me.txtFiltroLimite.TabStop = False
        '
        'cmdTeste
        '
        Me.cmdTeste.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTeste.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTeste.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTeste.Location = New System.Drawing.Point(258, 30)
        Me.cmdTeste.Name = "cmdTeste"
        Me.cmdTeste.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTeste.Size = New System.Drawing.Size(73, 58)
        Me.cmdTeste.TabIndex = 27
        Me.cmdTeste.TabStop = False
        Me.cmdTeste.Text = "HASH"
        Me.cmdTeste.UseVisualStyleBackColor = False
        '
        'txtNFinicial
        '
        Me.txtNFinicial.AcceptsReturn = True
        Me.txtNFinicial.BackColor = System.Drawing.SystemColors.Window
        Me.txtNFinicial.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNFinicial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNFinicial.Location = New System.Drawing.Point(41, 30)
        Me.txtNFinicial.MaxLength = 0
        Me.txtNFinicial.Name = "txtNFinicial"
        Me.txtNFinicial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNFinicial.Size = New System.Drawing.Size(81, 21)
        Me.txtNFinicial.TabIndex = 20
        Me.txtNFinicial.TabStop = False
        '
        'txtnfFinal
        '
        Me.txtnfFinal.AcceptsReturn = True
        Me.txtnfFinal.BackColor = System.Drawing.SystemColors.Window
        Me.txtnfFinal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtnfFinal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtnfFinal.Location = New System.Drawing.Point(168, 30)
        Me.txtnfFinal.MaxLength = 0
        Me.txtnfFinal.Name = "txtnfFinal"
        Me.txtnfFinal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtnfFinal.Size = New System.Drawing.Size(81, 21)
        Me.txtnfFinal.TabIndex = 22
        Me.txtnfFinal.TabStop = False
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(17, 70)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(24, 13)
        Me._lblAux_6.TabIndex = 23
        Me._lblAux_6.Text = "NF:"
        '
        '_lblAux_7
        '
        Me._lblAux_7.AutoSize = True
        Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
        Me._lblAux_7.Location = New System.Drawing.Point(129, 70)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(38, 13)
        Me._lblAux_7.TabIndex = 25
        Me._lblAux_7.Text = "Limite:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(17, 34)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(24, 13)
        Me._lblAux_4.TabIndex = 19
        Me._lblAux_4.Text = "De:"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(129, 34)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(23, 13)
        Me._lblAux_5.TabIndex = 21
        Me._lblAux_5.Text = "até"
        '
        'txtItens
        '
        Me.txtItens.AcceptsReturn = True
        Me.txtItens.BackColor = System.Drawing.SystemColors.Control
        Me.txtItens.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtItens.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtItens.Location = New System.Drawing.Point(89, 91)
        Me.txtItens.MaxLength = 0
        Me.txtItens.Name = "txtItens"
        Me.txtItens.ReadOnly = True
        Me.txtItens.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtItens.Size = New System.Drawing.Size(329, 21)
        Me.txtItens.TabIndex = 12
        Me.txtItens.TabStop = False
        '
        'cmdGerarItens
        '
        Me.cmdGerarItens.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGerarItens.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGerarItens.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGerarItens.Location = New System.Drawing.Point(420, 90)
        Me.cmdGerarItens.Name = "cmdGerarItens"
        Me.cmdGerarItens.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGerarItens.Size = New System.Drawing.Size(73, 25)
        Me.cmdGerarItens.TabIndex = 13
        Me.cmdGerarItens.Text = "Gerar"
        Me.cmdGerarItens.UseVisualStyleBackColor = False
        '
        'cmdItens
        '
        Me.cmdItens.BackColor = System.Drawing.SystemColors.Control
        Me.cmdItens.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdItens.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdItens.Location = New System.Drawing.Point(62, 89)
        Me.cmdItens.Name = "cmdItens"
        Me.cmdItens.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdItens.Size = New System.Drawing.Size(25, 25)
        Me.cmdItens.TabIndex = 11
        Me.cmdItens.Text = "..."
        Me.cmdItens.UseVisualStyleBackColor = False
        '
        'txtCadastro
        '
        Me.txtCadastro.AcceptsReturn = True
        Me.txtCadastro.BackColor = System.Drawing.SystemColors.Control
        Me.txtCadastro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCadastro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCadastro.Location = New System.Drawing.Point(89, 66)
        Me.txtCadastro.MaxLength = 0
        Me.txtCadastro.Name = "txtCadastro"
        Me.txtCadastro.ReadOnly = True
        Me.txtCadastro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCadastro.Size = New System.Drawing.Size(329, 21)
        Me.txtCadastro.TabIndex = 8
        Me.txtCadastro.TabStop = False
        '
        'cmdGerarCadastro
        '
        Me.cmdGerarCadastro.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGerarCadastro.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGerarCadastro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGerarCadastro.Location = New System.Drawing.Point(420, 64)
        Me.cmdGerarCadastro.Name = "cmdGerarCadastro"
        Me.cmdGerarCadastro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGerarCadastro.Size = New System.Drawing.Size(73, 25)
        Me.cmdGerarCadastro.TabIndex = 9
        Me.cmdGerarCadastro.Text = "Gerar"
        Me.cmdGerarCadastro.UseVisualStyleBackColor = False
        '
        'cmdCadastro
        '
        Me.cmdCadastro.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCadastro.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCadastro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCadastro.Location = New System.Drawing.Point(62, 64)
        Me.cmdCadastro.Name = "cmdCadastro"
        Me.cmdCadastro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCadastro.Size = New System.Drawing.Size(25, 25)
        Me.cmdCadastro.TabIndex = 7
        Me.cmdCadastro.Text = "..."
        Me.cmdCadastro.UseVisualStyleBackColor = False
        '
        'cmdMestre
        '
        Me.cmdMestre.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMestre.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMestre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMestre.Location = New System.Drawing.Point(62, 38)
        Me.cmdMestre.Name = "cmdMestre"
        Me.cmdMestre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMestre.Size = New System.Drawing.Size(25, 25)
        Me.cmdMestre.TabIndex = 3
        Me.cmdMestre.Text = "..."
        Me.cmdMestre.UseVisualStyleBackColor = False
        '
        'cmdGerarMestre
        '
        Me.cmdGerarMestre.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGerarMestre.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGerarMestre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGerarMestre.Location = New System.Drawing.Point(420, 38)
        Me.cmdGerarMestre.Name = "cmdGerarMestre"
        Me.cmdGerarMestre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGerarMestre.Size = New System.Drawing.Size(73, 25)
        Me.cmdGerarMestre.TabIndex = 5
        Me.cmdGerarMestre.Text = "Gerar"
        Me.cmdGerarMestre.UseVisualStyleBackColor = False
        '
        'txtMestre
        '
        Me.txtMestre.AcceptsReturn = True
        Me.txtMestre.BackColor = System.Drawing.SystemColors.Control
        Me.txtMestre.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMestre.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMestre.Location = New System.Drawing.Point(89, 40)
        Me.txtMestre.MaxLength = 0
        Me.txtMestre.Name = "txtMestre"
        Me.txtMestre.ReadOnly = True
        Me.txtMestre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMestre.Size = New System.Drawing.Size(329, 21)
        Me.txtMestre.TabIndex = 4
        Me.txtMestre.TabStop = False
        '
        'dtpMesAno
        '
        Me.dtpMesAno.Location = New System.Drawing.Point(62, 8)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(226, 21)
        Me.dtpMesAno.TabIndex = 1
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(420, 162)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 17
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(14, 137)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(437, 17)
        Me.ProgressBar.TabIndex = 15
        '
        'dialArqOpen
        '
        Me.dialArqOpen.DefaultExt = "001"
        '
        '_lblAux_9
        '
        Me._lblAux_9.AutoSize = True
        Me._lblAux_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
        Me._lblAux_9.Location = New System.Drawing.Point(369, 219)
        Me._lblAux_9.Name = "_lblAux_9"
        Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_9.Size = New System.Drawing.Size(40, 13)
        Me._lblAux_9.TabIndex = 28
        Me._lblAux_9.Text = "Grupo:"
        '
        '_lblAux_8
        '
        Me._lblAux_8.AutoSize = True
        Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(371, 244)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(42, 13)
        Me._lblAux_8.TabIndex = 30
        Me._lblAux_8.Text = "Classe:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(14, 95)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(36, 13)
        Me._lblAux_3.TabIndex = 10
        Me._lblAux_3.Text = "Itens:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(14, 70)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(55, 13)
        Me._lblAux_2.TabIndex = 6
        Me._lblAux_2.Text = "Cadastro:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(14, 44)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(44, 13)
        Me._lblAux_1.TabIndex = 2
        Me._lblAux_1.Text = "Mestre:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(14, 12)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(53, 13)
        Me._lblAux_0.TabIndex = 0
        Me._lblAux_0.Text = "Mês/Ano:"
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(450, 137)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 16
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(14, 121)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(479, 17)
        Me.lblInfo.TabIndex = 14
        '
        'frmConvenio115SC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdFechar
        Me.ClientSize = New System.Drawing.Size(946, 313)
        Me.ControlBox = False
        Me.Controls.Add(Me.mfgDados)
        Me.Controls.Add(Me.txtGrupo)
        Me.Controls.Add(Me.txtClasse)
        Me.Controls.Add(Me.fmeAjustes)
        Me.Controls.Add(Me.txtItens)
        Me.Controls.Add(Me.cmdGerarItens)
        Me.Controls.Add(Me.cmdItens)
        Me.Controls.Add(Me.txtCadastro)
        Me.Controls.Add(Me.cmdGerarCadastro)
        Me.Controls.Add(Me.cmdCadastro)
        Me.Controls.Add(Me.cmdMestre)
        Me.Controls.Add(Me.cmdGerarMestre)
        Me.Controls.Add(Me.txtMestre)
        Me.Controls.Add(Me.dtpMesAno)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me._lblAux_9)
        Me.Controls.Add(Me._lblAux_8)
        Me.Controls.Add(Me._lblAux_3)
        Me.Controls.Add(Me._lblAux_2)
        Me.Controls.Add(Me._lblAux_1)
        Me.Controls.Add(Me._lblAux_0)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(114, 143)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConvenio115SC"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Envio Arquivo Convenio 115"
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmeAjustes.ResumeLayout(False)
        Me.fmeAjustes.PerformLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fbdConvenio As System.Windows.Forms.FolderBrowserDialog
#End Region 
End Class
