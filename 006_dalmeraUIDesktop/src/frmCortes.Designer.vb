<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCortes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkSemNaoEntregues As System.Windows.Forms.CheckBox
    Public WithEvents DTPPrazoReaviso As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_5 As System.Windows.Forms.GroupBox
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents cmdImprimirAvisoCorte As System.Windows.Forms.Button
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents chkGrupoB As System.Windows.Forms.CheckBox
    Public WithEvents chkGrupoA As System.Windows.Forms.CheckBox
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents opbSemApSaude As System.Windows.Forms.RadioButton
    Public WithEvents opbComApSaude As System.Windows.Forms.RadioButton
    Public WithEvents opbTodosApSaude As System.Windows.Forms.RadioButton
    Public WithEvents fmeApSaude As System.Windows.Forms.GroupBox
    Public WithEvents lsvBancos As System.Windows.Forms.ListView
    Public WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
    Public WithEvents lvsRotas As System.Windows.Forms.ListView
    Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
    Public WithEvents chkReavisosPraTraz As System.Windows.Forms.CheckBox
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_4 As System.Windows.Forms.GroupBox
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCortes))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._fmeAux_5 = New System.Windows.Forms.GroupBox()
        Me.chkSemNaoEntregues = New System.Windows.Forms.CheckBox()
        Me.DTPPrazoReaviso = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me.cmdProcessar = New System.Windows.Forms.Button()
        Me.cmdImprimirAvisoCorte = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me.chkGrupoB = New System.Windows.Forms.CheckBox()
        Me.chkGrupoA = New System.Windows.Forms.CheckBox()
        Me.fmeApSaude = New System.Windows.Forms.GroupBox()
        Me.opbSemApSaude = New System.Windows.Forms.RadioButton()
        Me.opbComApSaude = New System.Windows.Forms.RadioButton()
        Me.opbTodosApSaude = New System.Windows.Forms.RadioButton()
        Me._fmeAux_3 = New System.Windows.Forms.GroupBox()
        Me.chkdebitos = New System.Windows.Forms.CheckBox()
        Me.chkarrecadacao = New System.Windows.Forms.CheckBox()
        Me.chkbancos = New System.Windows.Forms.CheckBox()
        Me.lsvBancos = New System.Windows.Forms.ListView()
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
        Me.chkRotas = New System.Windows.Forms.CheckBox()
        Me.lvsRotas = New System.Windows.Forms.ListView()
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.chkReavisosPraTraz = New System.Windows.Forms.CheckBox()
        Me._fmeAux_4 = New System.Windows.Forms.GroupBox()
        Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._fmeAux_5.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        Me.fmeApSaude.SuspendLayout()
        Me._fmeAux_3.SuspendLayout()
        Me._fmeAux_2.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_4.SuspendLayout()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_fmeAux_5
        '
        Me._fmeAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_5.Controls.Add(Me.chkSemNaoEntregues)
        Me._fmeAux_5.Controls.Add(Me.DTPPrazoReaviso)
        Me._fmeAux_5.Controls.Add(Me._lblAux_0)
        Me._fmeAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_5, CType(5, Short))
        Me._fmeAux_5.Location = New System.Drawing.Point(4, 1)
        Me._fmeAux_5.Name = "_fmeAux_5"
        Me._fmeAux_5.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_5.Size = New System.Drawing.Size(351, 63)
        Me._fmeAux_5.TabIndex = 0
        Me._fmeAux_5.TabStop = False
        '
        'chkSemNaoEntregues
        '
        Me.chkSemNaoEntregues.BackColor = System.Drawing.SystemColors.Control
        Me.chkSemNaoEntregues.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSemNaoEntregues.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSemNaoEntregues.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSemNaoEntregues.Location = New System.Drawing.Point(65, 40)
        Me.chkSemNaoEntregues.Name = "chkSemNaoEntregues"
        Me.chkSemNaoEntregues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSemNaoEntregues.Size = New System.Drawing.Size(101, 19)
        Me.chkSemNaoEntregues.TabIndex = 3
        Me.chkSemNaoEntregues.TabStop = False
        Me.chkSemNaoEntregues.Text = "Não Entregues"
        Me.chkSemNaoEntregues.UseVisualStyleBackColor = False
        '
        'DTPPrazoReaviso
        '
        Me.DTPPrazoReaviso.Location = New System.Drawing.Point(153, 15)
        Me.DTPPrazoReaviso.Name = "DTPPrazoReaviso"
        Me.DTPPrazoReaviso.Size = New System.Drawing.Size(186, 21)
        Me.DTPPrazoReaviso.TabIndex = 2
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(14, 19)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(129, 13)
        Me._lblAux_0.TabIndex = 1
        Me._lblAux_0.Text = "Prazo reaviso vencido em"
        '
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Image = CType(resources.GetObject("cmdProcessar.Image"), System.Drawing.Image)
        Me.cmdProcessar.Location = New System.Drawing.Point(378, 7)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(73, 57)
        Me.cmdProcessar.TabIndex = 20
        Me.cmdProcessar.Text = "&Processar"
        Me.cmdProcessar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProcessar.UseVisualStyleBackColor = False
        '
        'cmdImprimirAvisoCorte
        '
        Me.cmdImprimirAvisoCorte.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimirAvisoCorte.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimirAvisoCorte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimirAvisoCorte.Image = CType(resources.GetObject("cmdImprimirAvisoCorte.Image"), System.Drawing.Image)
        Me.cmdImprimirAvisoCorte.Location = New System.Drawing.Point(457, 7)
        Me.cmdImprimirAvisoCorte.Name = "cmdImprimirAvisoCorte"
        Me.cmdImprimirAvisoCorte.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimirAvisoCorte.Size = New System.Drawing.Size(73, 57)
        Me.cmdImprimirAvisoCorte.TabIndex = 21
        Me.cmdImprimirAvisoCorte.Text = "&Aviso Corte"
        Me.cmdImprimirAvisoCorte.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdImprimirAvisoCorte.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.Location = New System.Drawing.Point(536, 7)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
        Me.cmdImprimir.TabIndex = 22
        Me.cmdImprimir.Text = "Im&primir Lista"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.Location = New System.Drawing.Point(712, 7)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.TabIndex = 23
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.chkGrupoB)
        Me._fmeAux_1.Controls.Add(Me.chkGrupoA)
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(559, 66)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(74, 89)
        Me._fmeAux_1.TabIndex = 8
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Grupos"
        '
        'chkGrupoB
        '
        Me.chkGrupoB.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoB.Checked = True
        Me.chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoB.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoB.Location = New System.Drawing.Point(26, 57)
        Me.chkGrupoB.Name = "chkGrupoB"
        Me.chkGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoB.Size = New System.Drawing.Size(29, 18)
        Me.chkGrupoB.TabIndex = 10
        Me.chkGrupoB.Text = "B"
        Me.chkGrupoB.UseVisualStyleBackColor = False
        '
        'chkGrupoA
        '
        Me.chkGrupoA.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoA.Checked = True
        Me.chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoA.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoA.Location = New System.Drawing.Point(26, 28)
        Me.chkGrupoA.Name = "chkGrupoA"
        Me.chkGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoA.Size = New System.Drawing.Size(34, 20)
        Me.chkGrupoA.TabIndex = 9
        Me.chkGrupoA.Text = "A"
        Me.chkGrupoA.UseVisualStyleBackColor = False
        '
        'fmeApSaude
        '
        Me.fmeApSaude.BackColor = System.Drawing.SystemColors.Control
        Me.fmeApSaude.Controls.Add(Me.opbSemApSaude)
        Me.fmeApSaude.Controls.Add(Me.opbComApSaude)
        Me.fmeApSaude.Controls.Add(Me.opbTodosApSaude)
        Me.fmeApSaude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeApSaude.Location = New System.Drawing.Point(637, 66)
        Me.fmeApSaude.Name = "fmeApSaude"
        Me.fmeApSaude.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeApSaude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeApSaude.Size = New System.Drawing.Size(148, 89)
        Me.fmeApSaude.TabIndex = 11
        Me.fmeApSaude.TabStop = False
        Me.fmeApSaude.Text = "Aparelho Saúde"
        '
        'opbSemApSaude
        '
        Me.opbSemApSaude.BackColor = System.Drawing.SystemColors.Control
        Me.opbSemApSaude.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbSemApSaude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbSemApSaude.Location = New System.Drawing.Point(14, 64)
        Me.opbSemApSaude.Name = "opbSemApSaude"
        Me.opbSemApSaude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbSemApSaude.Size = New System.Drawing.Size(100, 18)
        Me.opbSemApSaude.TabIndex = 14
        Me.opbSemApSaude.TabStop = True
        Me.opbSemApSaude.Text = "Sem Ap.Saúde"
        Me.opbSemApSaude.UseVisualStyleBackColor = False
        '
        'opbComApSaude
        '
        Me.opbComApSaude.BackColor = System.Drawing.SystemColors.Control
        Me.opbComApSaude.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbComApSaude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbComApSaude.Location = New System.Drawing.Point(14, 42)
        Me.opbComApSaude.Name = "opbComApSaude"
        Me.opbComApSaude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbComApSaude.Size = New System.Drawing.Size(100, 19)
        Me.opbComApSaude.TabIndex = 13
        Me.opbComApSaude.TabStop = True
        Me.opbComApSaude.Text = "Com Ap. Saúde"
        Me.opbComApSaude.UseVisualStyleBackColor = False
        '
        'opbTodosApSaude
        '
        Me.opbTodosApSaude.BackColor = System.Drawing.SystemColors.Control
        Me.opbTodosApSaude.Checked = True
        Me.opbTodosApSaude.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbTodosApSaude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbTodosApSaude.Location = New System.Drawing.Point(14, 19)
        Me.opbTodosApSaude.Name = "opbTodosApSaude"
        Me.opbTodosApSaude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbTodosApSaude.Size = New System.Drawing.Size(100, 19)
        Me.opbTodosApSaude.TabIndex = 12
        Me.opbTodosApSaude.TabStop = True
        Me.opbTodosApSaude.Text = "Todos"
        Me.opbTodosApSaude.UseVisualStyleBackColor = False
        '
        '_fmeAux_3
        '
        Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_3.Controls.Add(Me.chkdebitos)
        Me._fmeAux_3.Controls.Add(Me.chkarrecadacao)
        Me._fmeAux_3.Controls.Add(Me.chkbancos)
        Me._fmeAux_3.Controls.Add(Me.lsvBancos)
        Me._fmeAux_3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
        Me._fmeAux_3.Location = New System.Drawing.Point(159, 66)
        Me._fmeAux_3.Name = "_fmeAux_3"
        Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_3.Size = New System.Drawing.Size(395, 135)
        Me._fmeAux_3.TabIndex = 6
        Me._fmeAux_3.TabStop = False
        Me._fmeAux_3.Text = "Bancos"
        '
        'chkdebitos
        '
        Me.chkdebitos.AutoSize = True
        Me.chkdebitos.Location = New System.Drawing.Point(239, 112)
        Me.chkdebitos.Name = "chkdebitos"
        Me.chkdebitos.Size = New System.Drawing.Size(132, 17)
        Me.chkdebitos.TabIndex = 29
        Me.chkdebitos.Text = "Débito Automático"
        Me.chkdebitos.UseVisualStyleBackColor = True
        '
        'chkarrecadacao
        '
        Me.chkarrecadacao.AutoSize = True
        Me.chkarrecadacao.Location = New System.Drawing.Point(129, 112)
        Me.chkarrecadacao.Name = "chkarrecadacao"
        Me.chkarrecadacao.Size = New System.Drawing.Size(98, 17)
        Me.chkarrecadacao.TabIndex = 28
        Me.chkarrecadacao.Text = "Arrecadação"
        Me.chkarrecadacao.UseVisualStyleBackColor = True
        '
        'chkbancos
        '
        Me.chkbancos.AutoSize = True
        Me.chkbancos.Location = New System.Drawing.Point(5, 112)
        Me.chkbancos.Name = "chkbancos"
        Me.chkbancos.Size = New System.Drawing.Size(119, 17)
        Me.chkbancos.TabIndex = 8
        Me.chkbancos.Text = "Todos os Bancos"
        Me.chkbancos.UseVisualStyleBackColor = True
        '
        'lsvBancos
        '
        Me.lsvBancos.BackColor = System.Drawing.SystemColors.Window
        Me.lsvBancos.CheckBoxes = True
        Me.lsvBancos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsvBancos.FullRowSelect = True
        Me.lsvBancos.GridLines = True
        Me.lsvBancos.HideSelection = False
        Me.lsvBancos.LabelWrap = False
        Me.lsvBancos.Location = New System.Drawing.Point(4, 13)
        Me.lsvBancos.Name = "lsvBancos"
        Me.lsvBancos.Size = New System.Drawing.Size(386, 98)
        Me.lsvBancos.TabIndex = 7
        Me.lsvBancos.UseCompatibleStateImageBehavior = False
        Me.lsvBancos.View = System.Windows.Forms.View.Details
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.chkRotas)
        Me._fmeAux_2.Controls.Add(Me.lvsRotas)
        Me._fmeAux_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(4, 66)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(153, 431)
        Me._fmeAux_2.TabIndex = 4
        Me._fmeAux_2.TabStop = False
        Me._fmeAux_2.Text = "Filtro"
        '
        'chkRotas
        '
        Me.chkRotas.AutoSize = True
        Me.chkRotas.Location = New System.Drawing.Point(8, 400)
        Me.chkRotas.Name = "chkRotas"
        Me.chkRotas.Size = New System.Drawing.Size(112, 17)
        Me.chkRotas.TabIndex = 6
        Me.chkRotas.Text = "Todas as Rotas"
        Me.chkRotas.UseVisualStyleBackColor = True
        '
        'lvsRotas
        '
        Me.lvsRotas.BackColor = System.Drawing.SystemColors.Window
        Me.lvsRotas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvsRotas.CheckBoxes = True
        Me.lvsRotas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvsRotas.HideSelection = False
        Me.lvsRotas.LabelEdit = True
        Me.lvsRotas.Location = New System.Drawing.Point(7, 15)
        Me.lvsRotas.Name = "lvsRotas"
        Me.lvsRotas.Size = New System.Drawing.Size(138, 379)
        Me.lvsRotas.TabIndex = 5
        Me.lvsRotas.UseCompatibleStateImageBehavior = False
        Me.lvsRotas.View = System.Windows.Forms.View.Details
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.chkReavisosPraTraz)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(559, 155)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(226, 46)
        Me._fmeAux_0.TabIndex = 15
        Me._fmeAux_0.TabStop = False
        '
        'chkReavisosPraTraz
        '
        Me.chkReavisosPraTraz.BackColor = System.Drawing.SystemColors.Control
        Me.chkReavisosPraTraz.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkReavisosPraTraz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReavisosPraTraz.Location = New System.Drawing.Point(16, 19)
        Me.chkReavisosPraTraz.Name = "chkReavisosPraTraz"
        Me.chkReavisosPraTraz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkReavisosPraTraz.Size = New System.Drawing.Size(191, 18)
        Me.chkReavisosPraTraz.TabIndex = 16
        Me.chkReavisosPraTraz.Text = "Reavisos deixados para trás"
        Me.chkReavisosPraTraz.UseVisualStyleBackColor = False
        '
        '_fmeAux_4
        '
        Me._fmeAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_4.Controls.Add(Me.mfgDados)
        Me._fmeAux_4.Controls.Add(Me._lblAux_1)
        Me._fmeAux_4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_4, CType(4, Short))
        Me._fmeAux_4.Location = New System.Drawing.Point(159, 201)
        Me._fmeAux_4.Name = "_fmeAux_4"
        Me._fmeAux_4.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_4.Size = New System.Drawing.Size(626, 296)
        Me._fmeAux_4.TabIndex = 17
        Me._fmeAux_4.TabStop = False
        Me._fmeAux_4.Text = "Lista de consumidores para corte"
        '
        'mfgDados
        '
        Me.mfgDados.Location = New System.Drawing.Point(5, 14)
        Me.mfgDados.Name = "mfgDados"
        Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDados.Size = New System.Drawing.Size(616, 261)
        Me.mfgDados.TabIndex = 18
        '
        '_lblAux_1
        '
        Me._lblAux_1.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_1.ForeColor = System.Drawing.Color.Blue
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(5, 274)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(616, 19)
        Me._lblAux_1.TabIndex = 19
        Me._lblAux_1.Text = "Para remover o item selecionado, de um duplo clique!"
        Me._lblAux_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmCortes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(789, 500)
        Me.Controls.Add(Me._fmeAux_5)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me.cmdImprimirAvisoCorte)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me.fmeApSaude)
        Me.Controls.Add(Me._fmeAux_3)
        Me.Controls.Add(Me._fmeAux_2)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me._fmeAux_4)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCortes"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Solicitação de Corte"
        Me._fmeAux_5.ResumeLayout(False)
        Me._fmeAux_5.PerformLayout()
        Me._fmeAux_1.ResumeLayout(False)
        Me.fmeApSaude.ResumeLayout(False)
        Me._fmeAux_3.ResumeLayout(False)
        Me._fmeAux_3.PerformLayout()
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_2.PerformLayout()
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_4.ResumeLayout(False)
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkRotas As System.Windows.Forms.CheckBox
    Friend WithEvents chkbancos As System.Windows.Forms.CheckBox
    Friend WithEvents chkdebitos As System.Windows.Forms.CheckBox
    Friend WithEvents chkarrecadacao As System.Windows.Forms.CheckBox
End Class
