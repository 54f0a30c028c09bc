<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRelLactoCvTxDv
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
        Public WithEvents cmdReTodos As System.Windows.Forms.Button
        Public WithEvents cmdAdTodos As System.Windows.Forms.Button
        Public WithEvents lvwTipos As System.Windows.Forms.ListView
        Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
        Public WithEvents dtpInicial As System.Windows.Forms.DateTimePicker
        Public WithEvents dtpFinal As System.Windows.Forms.DateTimePicker
        Public WithEvents _lblAux_1 As System.Windows.Forms.Label
        Public WithEvents _lblAux_2 As System.Windows.Forms.Label
        Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
        Public WithEvents cmdLimpar As System.Windows.Forms.Button
        Public WithEvents cmdExcluir As System.Windows.Forms.Button
        Public WithEvents cmdGravar As System.Windows.Forms.Button
        Public WithEvents txtNomeSelecao As System.Windows.Forms.TextBox
        Public WithEvents cmbTipos As System.Windows.Forms.ComboBox
        Public WithEvents cmdCarregar As System.Windows.Forms.Button
        Public WithEvents lvwSelecao As System.Windows.Forms.ListView
        Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
        Public WithEvents cmdRetira As System.Windows.Forms.Button
        Public WithEvents cmdAdiciona As System.Windows.Forms.Button
        Public WithEvents cmdFechar As System.Windows.Forms.Button
        Public WithEvents cmdEmitir As System.Windows.Forms.Button
        Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
        Public WithEvents opbPeriodo As System.Windows.Forms.RadioButton
        Public WithEvents opbZlc As System.Windows.Forms.RadioButton
        Public WithEvents opbNome As System.Windows.Forms.RadioButton
        Public WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
        Public WithEvents lblInfo As System.Windows.Forms.Label
        Public WithEvents lblPerc As System.Windows.Forms.Label
        Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
        Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdReTodos = New System.Windows.Forms.Button()
        Me.cmdAdTodos = New System.Windows.Forms.Button()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me.lvwTipos = New System.Windows.Forms.ListView()
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.dtpInicial = New System.Windows.Forms.DateTimePicker()
        Me.dtpFinal = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
        Me.cmdLimpar = New System.Windows.Forms.Button()
        Me.cmdExcluir = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.txtNomeSelecao = New System.Windows.Forms.TextBox()
        Me.cmbTipos = New System.Windows.Forms.ComboBox()
        Me.cmdCarregar = New System.Windows.Forms.Button()
        Me.lvwSelecao = New System.Windows.Forms.ListView()
        Me.cmdRetira = New System.Windows.Forms.Button()
        Me.cmdAdiciona = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdEmitir = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me._fmeAux_3 = New System.Windows.Forms.GroupBox()
        Me.opbPeriodo = New System.Windows.Forms.RadioButton()
        Me.opbZlc = New System.Windows.Forms.RadioButton()
        Me.opbNome = New System.Windows.Forms.RadioButton()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._fmeAux_1.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_2.SuspendLayout()
        Me._fmeAux_3.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdReTodos
        '
        Me.cmdReTodos.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReTodos.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReTodos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReTodos.Location = New System.Drawing.Point(270, 221)
        Me.cmdReTodos.Name = "cmdReTodos"
        Me.cmdReTodos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReTodos.Size = New System.Drawing.Size(32, 23)
        Me.cmdReTodos.TabIndex = 10
        Me.cmdReTodos.TabStop = False
        Me.cmdReTodos.Text = "<<"
        Me.cmdReTodos.UseVisualStyleBackColor = False
        '
        'cmdAdTodos
        '
        Me.cmdAdTodos.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdTodos.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdTodos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdTodos.Location = New System.Drawing.Point(270, 80)
        Me.cmdAdTodos.Name = "cmdAdTodos"
        Me.cmdAdTodos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdTodos.Size = New System.Drawing.Size(32, 23)
        Me.cmdAdTodos.TabIndex = 7
        Me.cmdAdTodos.TabStop = False
        Me.cmdAdTodos.Text = ">>"
        Me.cmdAdTodos.UseVisualStyleBackColor = False
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.lvwTipos)
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(6, 53)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(257, 218)
        Me._fmeAux_1.TabIndex = 5
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Tipos"
        '
        'lvwTipos
        '
        Me.lvwTipos.BackColor = System.Drawing.SystemColors.Window
        Me.lvwTipos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwTipos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwTipos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwTipos.FullRowSelect = True
        Me.lvwTipos.GridLines = True
        Me.lvwTipos.HideSelection = False
        Me.lvwTipos.LabelWrap = False
        Me.lvwTipos.Location = New System.Drawing.Point(6, 16)
        Me.lvwTipos.Name = "lvwTipos"
        Me.lvwTipos.Size = New System.Drawing.Size(245, 196)
        Me.lvwTipos.TabIndex = 6
        Me.lvwTipos.UseCompatibleStateImageBehavior = False
        Me.lvwTipos.View = System.Windows.Forms.View.Details
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.dtpInicial)
        Me._fmeAux_0.Controls.Add(Me.dtpFinal)
        Me._fmeAux_0.Controls.Add(Me._lblAux_1)
        Me._fmeAux_0.Controls.Add(Me._lblAux_2)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(6, 5)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(257, 48)
        Me._fmeAux_0.TabIndex = 0
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Período"
        '
        'dtpInicial
        '
        Me.dtpInicial.Location = New System.Drawing.Point(39, 17)
        Me.dtpInicial.Name = "dtpInicial"
        Me.dtpInicial.Size = New System.Drawing.Size(89, 21)
        Me.dtpInicial.TabIndex = 2
        '
        'dtpFinal
        '
        Me.dtpFinal.Location = New System.Drawing.Point(163, 17)
        Me.dtpFinal.Name = "dtpFinal"
        Me.dtpFinal.Size = New System.Drawing.Size(89, 21)
        Me.dtpFinal.TabIndex = 4
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(6, 21)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(38, 13)
        Me._lblAux_1.TabIndex = 1
        Me._lblAux_1.Text = "Inicial:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(131, 21)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(33, 13)
        Me._lblAux_2.TabIndex = 3
        Me._lblAux_2.Text = "Final:"
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.cmdLimpar)
        Me._fmeAux_2.Controls.Add(Me.cmdExcluir)
        Me._fmeAux_2.Controls.Add(Me.cmdGravar)
        Me._fmeAux_2.Controls.Add(Me.txtNomeSelecao)
        Me._fmeAux_2.Controls.Add(Me.cmbTipos)
        Me._fmeAux_2.Controls.Add(Me.cmdCarregar)
        Me._fmeAux_2.Controls.Add(Me.lvwSelecao)
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(311, 5)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(257, 266)
        Me._fmeAux_2.TabIndex = 11
        Me._fmeAux_2.TabStop = False
        Me._fmeAux_2.Text = "Selecionados"
        '
        'cmdLimpar
        '
        Me.cmdLimpar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLimpar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLimpar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLimpar.Location = New System.Drawing.Point(91, 40)
        Me.cmdLimpar.Name = "cmdLimpar"
        Me.cmdLimpar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLimpar.Size = New System.Drawing.Size(74, 26)
        Me.cmdLimpar.TabIndex = 14
        Me.cmdLimpar.Text = "Limpar"
        Me.cmdLimpar.UseVisualStyleBackColor = False
        '
        'cmdExcluir
        '
        Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcluir.Location = New System.Drawing.Point(177, 40)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcluir.Size = New System.Drawing.Size(74, 26)
        Me.cmdExcluir.TabIndex = 15
        Me.cmdExcluir.Text = "Excluir"
        Me.cmdExcluir.UseVisualStyleBackColor = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGravar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGravar.Location = New System.Drawing.Point(178, 234)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGravar.Size = New System.Drawing.Size(74, 26)
        Me.cmdGravar.TabIndex = 18
        Me.cmdGravar.Text = "Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'txtNomeSelecao
        '
        Me.txtNomeSelecao.AcceptsReturn = True
        Me.txtNomeSelecao.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeSelecao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomeSelecao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomeSelecao.Location = New System.Drawing.Point(6, 237)
        Me.txtNomeSelecao.MaxLength = 0
        Me.txtNomeSelecao.Name = "txtNomeSelecao"
        Me.txtNomeSelecao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomeSelecao.Size = New System.Drawing.Size(171, 21)
        Me.txtNomeSelecao.TabIndex = 17
        '
        'cmbTipos
        '
        Me.cmbTipos.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTipos.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTipos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTipos.Location = New System.Drawing.Point(5, 16)
        Me.cmbTipos.Name = "cmbTipos"
        Me.cmbTipos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTipos.Size = New System.Drawing.Size(247, 21)
        Me.cmbTipos.TabIndex = 12
        '
        'cmdCarregar
        '
        Me.cmdCarregar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCarregar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCarregar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCarregar.Location = New System.Drawing.Point(6, 40)
        Me.cmdCarregar.Name = "cmdCarregar"
        Me.cmdCarregar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCarregar.Size = New System.Drawing.Size(74, 26)
        Me.cmdCarregar.TabIndex = 13
        Me.cmdCarregar.Text = "Carregar"
        Me.cmdCarregar.UseVisualStyleBackColor = False
        '
        'lvwSelecao
        '
        Me.lvwSelecao.BackColor = System.Drawing.SystemColors.Window
        Me.lvwSelecao.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwSelecao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwSelecao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwSelecao.FullRowSelect = True
        Me.lvwSelecao.GridLines = True
        Me.lvwSelecao.HideSelection = False
        Me.lvwSelecao.LabelWrap = False
        Me.lvwSelecao.Location = New System.Drawing.Point(6, 68)
        Me.lvwSelecao.Name = "lvwSelecao"
        Me.lvwSelecao.Size = New System.Drawing.Size(246, 164)
        Me.lvwSelecao.TabIndex = 16
        Me.lvwSelecao.UseCompatibleStateImageBehavior = False
        Me.lvwSelecao.View = System.Windows.Forms.View.Details
        '
        'cmdRetira
        '
        Me.cmdRetira.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRetira.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRetira.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRetira.Location = New System.Drawing.Point(270, 174)
        Me.cmdRetira.Name = "cmdRetira"
        Me.cmdRetira.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRetira.Size = New System.Drawing.Size(32, 23)
        Me.cmdRetira.TabIndex = 9
        Me.cmdRetira.TabStop = False
        Me.cmdRetira.Text = "<"
        Me.cmdRetira.UseVisualStyleBackColor = False
        '
        'cmdAdiciona
        '
        Me.cmdAdiciona.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdiciona.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdiciona.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdiciona.Location = New System.Drawing.Point(270, 127)
        Me.cmdAdiciona.Name = "cmdAdiciona"
        Me.cmdAdiciona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdiciona.Size = New System.Drawing.Size(32, 23)
        Me.cmdAdiciona.TabIndex = 8
        Me.cmdAdiciona.TabStop = False
        Me.cmdAdiciona.Text = ">"
        Me.cmdAdiciona.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(490, 328)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 26
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdEmitir
        '
        Me.cmdEmitir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEmitir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEmitir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEmitir.Location = New System.Drawing.Point(414, 328)
        Me.cmdEmitir.Name = "cmdEmitir"
        Me.cmdEmitir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEmitir.Size = New System.Drawing.Size(73, 25)
        Me.cmdEmitir.TabIndex = 25
        Me.cmdEmitir.Text = "&Emitir"
        Me.cmdEmitir.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(7, 305)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(520, 17)
        Me.ProgressBar.TabIndex = 20
        '
        '_fmeAux_3
        '
        Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_3.Controls.Add(Me.opbPeriodo)
        Me._fmeAux_3.Controls.Add(Me.opbZlc)
        Me._fmeAux_3.Controls.Add(Me.opbNome)
        Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
        Me._fmeAux_3.Location = New System.Drawing.Point(9, 324)
        Me._fmeAux_3.Name = "_fmeAux_3"
        Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_3.Size = New System.Drawing.Size(345, 33)
        Me._fmeAux_3.TabIndex = 22
        Me._fmeAux_3.TabStop = False
        Me._fmeAux_3.Text = "Ordenação"
        '
        'opbPeriodo
        '
        Me.opbPeriodo.BackColor = System.Drawing.SystemColors.Control
        Me.opbPeriodo.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbPeriodo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbPeriodo.Location = New System.Drawing.Point(268, 13)
        Me.opbPeriodo.Name = "opbPeriodo"
        Me.opbPeriodo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbPeriodo.Size = New System.Drawing.Size(60, 16)
        Me.opbPeriodo.TabIndex = 27
        Me.opbPeriodo.TabStop = True
        Me.opbPeriodo.Text = "Período"
        Me.opbPeriodo.UseVisualStyleBackColor = False
        '
        'opbZlc
        '
        Me.opbZlc.BackColor = System.Drawing.SystemColors.Control
        Me.opbZlc.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbZlc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbZlc.Location = New System.Drawing.Point(131, 13)
        Me.opbZlc.Name = "opbZlc"
        Me.opbZlc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbZlc.Size = New System.Drawing.Size(118, 16)
        Me.opbZlc.TabIndex = 24
        Me.opbZlc.TabStop = True
        Me.opbZlc.Text = "Zona,Livro e Conta"
        Me.opbZlc.UseVisualStyleBackColor = False
        '
        'opbNome
        '
        Me.opbNome.BackColor = System.Drawing.SystemColors.Control
        Me.opbNome.Checked = True
        Me.opbNome.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbNome.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbNome.Location = New System.Drawing.Point(7, 14)
        Me.opbNome.Name = "opbNome"
        Me.opbNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbNome.Size = New System.Drawing.Size(119, 16)
        Me.opbNome.TabIndex = 23
        Me.opbNome.TabStop = True
        Me.opbNome.Text = "Nome Consumidor"
        Me.opbNome.UseVisualStyleBackColor = False
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(7, 289)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(562, 17)
        Me.lblInfo.TabIndex = 19
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(526, 305)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 21
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmRelLactoCvTxDv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(577, 365)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdReTodos)
        Me.Controls.Add(Me.cmdAdTodos)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me._fmeAux_2)
        Me.Controls.Add(Me.cmdRetira)
        Me.Controls.Add(Me.cmdAdiciona)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdEmitir)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me._fmeAux_3)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRelLactoCvTxDv"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório de Lançamentos de Convênios, Taxas e Diversos"
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_2.PerformLayout()
        Me._fmeAux_3.ResumeLayout(False)
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

End Sub
#End Region 
End Class
