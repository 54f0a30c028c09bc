#Region "Imports"

Imports Microsoft.VisualBasic.Compatibility

#End Region

Partial Class frmDeclaracaoQuitacao
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me._fmeAux_5 = New System.Windows.Forms.GroupBox
        Me.opbGrupoB = New System.Windows.Forms.RadioButton
        Me.opbGrupoA = New System.Windows.Forms.RadioButton
        Me.chkFaturas = New System.Windows.Forms.CheckBox
        Me._fmeAux_3 = New System.Windows.Forms.GroupBox
        Me.chkRota = New System.Windows.Forms.CheckBox
        Me.lsvRotas = New System.Windows.Forms.ListView
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.cmdImprimir = New System.Windows.Forms.Button
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox
        Me.lsvPendentes = New System.Windows.Forms.ListView
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox
        Me.lsvDia = New System.Windows.Forms.ListView
        Me.cmdProcessar = New System.Windows.Forms.Button
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox
        Me.txtConsId = New System.Windows.Forms.TextBox
        Me.txtConta = New System.Windows.Forms.TextBox
        Me.txtLivro = New System.Windows.Forms.TextBox
        Me.txtZona = New System.Windows.Forms.TextBox
        Me.chkZLC = New System.Windows.Forms.CheckBox
        Me._lblAux_1 = New System.Windows.Forms.Label
        Me._fmeAux_4 = New System.Windows.Forms.GroupBox
        Me.chkLigados = New System.Windows.Forms.CheckBox
        Me.chkCortados = New System.Windows.Forms.CheckBox
        Me.chkDesligados = New System.Windows.Forms.CheckBox
        Me.ProgressBarF = New System.Windows.Forms.ProgressBar
        Me.ProgressBarG = New System.Windows.Forms.ProgressBar
        Me.lblPercG = New System.Windows.Forms.Label
        Me.lblInfoG = New System.Windows.Forms.Label
        Me.lblPrecF = New System.Windows.Forms.Label
        Me.lblInfoF = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblPerc = New System.Windows.Forms.Label
        Me._lblAux_0 = New System.Windows.Forms.Label
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
        Me.dtpAno = New System.Windows.Forms.DateTimePicker()
        Me.dtpFaturas = New SeletorDataTexto()
        Me.lsvFaturas = New System.Windows.Forms.ListView()
        Me._fmeAux_5.SuspendLayout()
        Me._fmeAux_3.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        Me._fmeAux_2.SuspendLayout()
        Me._fmeAux_4.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_fmeAux_5
        '
        Me._fmeAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_5.Controls.Add(Me.opbGrupoB)
        Me._fmeAux_5.Controls.Add(Me.opbGrupoA)
        Me._fmeAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_5, CType(5, Short))
        Me._fmeAux_5.Location = New System.Drawing.Point(91, -3)
        Me._fmeAux_5.Name = "_fmeAux_5"
        Me._fmeAux_5.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_5.Size = New System.Drawing.Size(138, 31)
        Me._fmeAux_5.TabIndex = 2
        Me._fmeAux_5.TabStop = False
        '
        'opbGrupoB
        '
        Me.opbGrupoB.BackColor = System.Drawing.SystemColors.Control
        Me.opbGrupoB.Checked = True
        Me.opbGrupoB.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbGrupoB.Location = New System.Drawing.Point(67, 11)
        Me.opbGrupoB.Name = "opbGrupoB"
        Me.opbGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoB.Size = New System.Drawing.Size(65, 17)
        Me.opbGrupoB.TabIndex = 4
        Me.opbGrupoB.TabStop = True
        Me.opbGrupoB.Text = "Grupo B"
        Me.opbGrupoB.UseVisualStyleBackColor = False
        '
        'opbGrupoA
        '
        Me.opbGrupoA.BackColor = System.Drawing.SystemColors.Control
        Me.opbGrupoA.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbGrupoA.Location = New System.Drawing.Point(5, 11)
        Me.opbGrupoA.Name = "opbGrupoA"
        Me.opbGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoA.Size = New System.Drawing.Size(64, 17)
        Me.opbGrupoA.TabIndex = 3
        Me.opbGrupoA.TabStop = True
        Me.opbGrupoA.Text = "Grupo A"
        Me.opbGrupoA.UseVisualStyleBackColor = False
        '
        'chkFaturas
        '
        Me.chkFaturas.BackColor = System.Drawing.SystemColors.Control
        Me.chkFaturas.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFaturas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFaturas.Location = New System.Drawing.Point(11, 38)
        Me.chkFaturas.Name = "chkFaturas"
        Me.chkFaturas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFaturas.Size = New System.Drawing.Size(145, 25)
        Me.chkFaturas.TabIndex = 5
        Me.chkFaturas.Text = "Somente c/ faturas em:"
        Me.chkFaturas.UseVisualStyleBackColor = False
        '
        '_fmeAux_3
        '
        Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_3.Controls.Add(Me.chkRota)
        Me._fmeAux_3.Controls.Add(Me.lsvRotas)
        Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
        Me._fmeAux_3.Location = New System.Drawing.Point(11, 153)
        Me._fmeAux_3.Name = "_fmeAux_3"
        Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_3.Size = New System.Drawing.Size(218, 206)
        Me._fmeAux_3.TabIndex = 18
        Me._fmeAux_3.TabStop = False
        '
        'chkRota
        '
        Me.chkRota.BackColor = System.Drawing.SystemColors.Control
        Me.chkRota.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRota.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRota.Location = New System.Drawing.Point(4, 0)
        Me.chkRota.Name = "chkRota"
        Me.chkRota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRota.Size = New System.Drawing.Size(106, 21)
        Me.chkRota.TabIndex = 19
        Me.chkRota.Text = "Imprimir por Rota"
        Me.chkRota.UseVisualStyleBackColor = False
        '
        'lsvRotas
        '
        Me.lsvRotas.BackColor = System.Drawing.SystemColors.Window
        Me.lsvRotas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lsvRotas.CheckBoxes = True
        Me.lsvRotas.Enabled = False
        Me.lsvRotas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsvRotas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsvRotas.FullRowSelect = True
        Me.lsvRotas.GridLines = True
        Me.lsvRotas.HideSelection = False
        Me.lsvRotas.LabelWrap = False
        Me.lsvRotas.Location = New System.Drawing.Point(15, 19)
        Me.lsvRotas.Name = "lsvRotas"
        Me.lsvRotas.Size = New System.Drawing.Size(188, 176)
        Me.lsvRotas.TabIndex = 20
        Me.lsvRotas.UseCompatibleStateImageBehavior = False
        Me.lsvRotas.View = System.Windows.Forms.View.Details
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(157, 366)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 23
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(84, 366)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
        Me.cmdImprimir.TabIndex = 22
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.lsvPendentes)
        Me._fmeAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(257, 258)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(513, 204)
        Me._fmeAux_0.TabIndex = 29
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Pendentes"
        '
        'lsvPendentes
        '
        Me.lsvPendentes.HideSelection = False
        Me.lsvPendentes.Location = New System.Drawing.Point(12, 141)
        Me.lsvPendentes.Name = "lsvPendentes"
        Me.lsvPendentes.Size = New System.Drawing.Size(217, 43)
        Me.lsvPendentes.TabIndex = 2
        Me.lsvPendentes.UseCompatibleStateImageBehavior = False
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.lsvDia)
        Me._fmeAux_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(257, 17)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(513, 196)
        Me._fmeAux_1.TabIndex = 27
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Em Dia"
        '
        'lsvDia
        '
        Me.lsvDia.HideSelection = False
        Me.lsvDia.Location = New System.Drawing.Point(26, 136)
        Me.lsvDia.Name = "lsvDia"
        Me.lsvDia.Size = New System.Drawing.Size(217, 43)
        Me.lsvDia.TabIndex = 1
        Me.lsvDia.UseCompatibleStateImageBehavior = False
        '
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Location = New System.Drawing.Point(11, 366)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(73, 25)
        Me.cmdProcessar.TabIndex = 21
        Me.cmdProcessar.Text = "&Processar"
        Me.cmdProcessar.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(11, 415)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(176, 17)
        Me.ProgressBar.TabIndex = 25
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.txtConsId)
        Me._fmeAux_2.Controls.Add(Me.txtConta)
        Me._fmeAux_2.Controls.Add(Me.txtLivro)
        Me._fmeAux_2.Controls.Add(Me.txtZona)
        Me._fmeAux_2.Controls.Add(Me.chkZLC)
        Me._fmeAux_2.Controls.Add(Me._lblAux_1)
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(11, 93)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(218, 54)
        Me._fmeAux_2.TabIndex = 11
        Me._fmeAux_2.TabStop = False
        '
        'txtConsId
        '
        Me.txtConsId.AcceptsReturn = True
        Me.txtConsId.BackColor = System.Drawing.SystemColors.Window
        Me.txtConsId.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConsId.Enabled = False
        Me.txtConsId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConsId.Location = New System.Drawing.Point(160, 25)
        Me.txtConsId.MaxLength = 0
        Me.txtConsId.Name = "txtConsId"
        Me.txtConsId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConsId.Size = New System.Drawing.Size(52, 21)
        Me.txtConsId.TabIndex = 17
        Me.txtConsId.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.Enabled = False
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(110, 25)
        Me.txtConta.MaxLength = 0
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(48, 21)
        Me.txtConta.TabIndex = 16
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.Enabled = False
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(80, 25)
        Me.txtLivro.MaxLength = 0
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(29, 21)
        Me.txtLivro.TabIndex = 15
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.Enabled = False
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(41, 25)
        Me.txtZona.MaxLength = 0
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(38, 21)
        Me.txtZona.TabIndex = 14
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkZLC
        '
        Me.chkZLC.BackColor = System.Drawing.SystemColors.Control
        Me.chkZLC.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkZLC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkZLC.Location = New System.Drawing.Point(9, 2)
        Me.chkZLC.Name = "chkZLC"
        Me.chkZLC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkZLC.Size = New System.Drawing.Size(181, 22)
        Me.chkZLC.TabIndex = 12
        Me.chkZLC.Text = "Imprimir por Z/L/C ou Consumidor"
        Me.chkZLC.UseVisualStyleBackColor = False
        '
        '_lblAux_1
        '
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(6, 33)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(33, 13)
        Me._lblAux_1.TabIndex = 13
        Me._lblAux_1.Text = "Z.L.C:"
        '
        '_fmeAux_4
        '
        Me._fmeAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_4.Controls.Add(Me.chkLigados)
        Me._fmeAux_4.Controls.Add(Me.chkCortados)
        Me._fmeAux_4.Controls.Add(Me.chkDesligados)
        Me._fmeAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_4, CType(4, Short))
        Me._fmeAux_4.Location = New System.Drawing.Point(11, 56)
        Me._fmeAux_4.Name = "_fmeAux_4"
        Me._fmeAux_4.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_4.Size = New System.Drawing.Size(218, 33)
        Me._fmeAux_4.TabIndex = 7
        Me._fmeAux_4.TabStop = False
        '
        'chkLigados
        '
        Me.chkLigados.BackColor = System.Drawing.SystemColors.Control
        Me.chkLigados.Checked = True
        Me.chkLigados.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLigados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLigados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLigados.Location = New System.Drawing.Point(4, 13)
        Me.chkLigados.Name = "chkLigados"
        Me.chkLigados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLigados.Size = New System.Drawing.Size(58, 17)
        Me.chkLigados.TabIndex = 8
        Me.chkLigados.Text = "Ligados"
        Me.chkLigados.UseVisualStyleBackColor = False
        '
        'chkCortados
        '
        Me.chkCortados.BackColor = System.Drawing.SystemColors.Control
        Me.chkCortados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCortados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCortados.Location = New System.Drawing.Point(62, 13)
        Me.chkCortados.Name = "chkCortados"
        Me.chkCortados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCortados.Size = New System.Drawing.Size(66, 18)
        Me.chkCortados.TabIndex = 9
        Me.chkCortados.Text = "Cortados"
        Me.chkCortados.UseVisualStyleBackColor = False
        '
        'chkDesligados
        '
        Me.chkDesligados.BackColor = System.Drawing.SystemColors.Control
        Me.chkDesligados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDesligados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDesligados.Location = New System.Drawing.Point(128, 13)
        Me.chkDesligados.Name = "chkDesligados"
        Me.chkDesligados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDesligados.Size = New System.Drawing.Size(84, 17)
        Me.chkDesligados.TabIndex = 10
        Me.chkDesligados.Text = "Desligados"
        Me.chkDesligados.UseVisualStyleBackColor = False
        '
        'ProgressBarF
        '
        Me.ProgressBarF.Location = New System.Drawing.Point(10, 461)
        Me.ProgressBarF.Name = "ProgressBarF"
        Me.ProgressBarF.Size = New System.Drawing.Size(176, 17)
        Me.ProgressBarF.TabIndex = 32
        '
        'ProgressBarG
        '
        Me.ProgressBarG.Location = New System.Drawing.Point(9, 505)
        Me.ProgressBarG.Name = "ProgressBarG"
        Me.ProgressBarG.Size = New System.Drawing.Size(176, 17)
        Me.ProgressBarG.TabIndex = 35
        '
        'lblPercG
        '
        Me.lblPercG.BackColor = System.Drawing.Color.Transparent
        Me.lblPercG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPercG.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPercG.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPercG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPercG.Location = New System.Drawing.Point(184, 505)
        Me.lblPercG.Name = "lblPercG"
        Me.lblPercG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPercG.Size = New System.Drawing.Size(43, 17)
        Me.lblPercG.TabIndex = 37
        Me.lblPercG.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfoG
        '
        Me.lblInfoG.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfoG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfoG.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfoG.Location = New System.Drawing.Point(9, 489)
        Me.lblInfoG.Name = "lblInfoG"
        Me.lblInfoG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoG.Size = New System.Drawing.Size(218, 17)
        Me.lblInfoG.TabIndex = 36
        '
        'lblPrecF
        '
        Me.lblPrecF.BackColor = System.Drawing.Color.Transparent
        Me.lblPrecF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrecF.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrecF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrecF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPrecF.Location = New System.Drawing.Point(185, 461)
        Me.lblPrecF.Name = "lblPrecF"
        Me.lblPrecF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrecF.Size = New System.Drawing.Size(43, 17)
        Me.lblPrecF.TabIndex = 34
        Me.lblPrecF.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfoF
        '
        Me.lblInfoF.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfoF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfoF.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfoF.Location = New System.Drawing.Point(10, 445)
        Me.lblInfoF.Name = "lblInfoF"
        Me.lblInfoF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoF.Size = New System.Drawing.Size(218, 17)
        Me.lblInfoF.TabIndex = 33
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(11, 399)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(218, 17)
        Me.lblInfo.TabIndex = 24
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(186, 415)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 26
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblAux_0
        '
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(4, 11)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(37, 14)
        Me._lblAux_0.TabIndex = 0
        Me._lblAux_0.Text = "Ano:"
        '
        'dtpAno
        '
        Me.dtpAno.CustomFormat = "yyyy"
        Me.dtpAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAno.Location = New System.Drawing.Point(34, 7)
        Me.dtpAno.Name = "dtpAno"
        Me.dtpAno.ShowUpDown = True
        Me.dtpAno.Size = New System.Drawing.Size(56, 21)
        Me.dtpAno.TabIndex = 38
        '
        'dtpFaturas
        '
        Me.dtpFaturas.CustomFormat = "MM/yyyy"
        Me.dtpFaturas.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFaturas.Location = New System.Drawing.Point(157, 38)
        Me.dtpFaturas.Name = "dtpFaturas"
        Me.dtpFaturas.ShowUpDown = True
        Me.dtpFaturas.Size = New System.Drawing.Size(66, 21)
        Me.dtpFaturas.TabIndex = 39
        '
        'lsvFaturas
        '
        Me.lsvFaturas.HideSelection = False
        Me.lsvFaturas.Location = New System.Drawing.Point(782, 170)
        Me.lsvFaturas.Name = "lsvFaturas"
        Me.lsvFaturas.Size = New System.Drawing.Size(177, 43)
        Me.lsvFaturas.TabIndex = 41
        Me.lsvFaturas.UseCompatibleStateImageBehavior = False
        '
        'frmDeclaracaoQuitacao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(235, 531)
        Me.ControlBox = False
        Me.Controls.Add(Me.lsvFaturas)
        Me.Controls.Add(Me.dtpFaturas)
        Me.Controls.Add(Me.dtpAno)
        Me.Controls.Add(Me._fmeAux_5)
        Me.Controls.Add(Me.chkFaturas)
        Me.Controls.Add(Me._fmeAux_3)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me._fmeAux_2)
        Me.Controls.Add(Me._fmeAux_4)
        Me.Controls.Add(Me.ProgressBarF)
        Me.Controls.Add(Me.ProgressBarG)
        Me.Controls.Add(Me.lblPercG)
        Me.Controls.Add(Me.lblInfoG)
        Me.Controls.Add(Me.lblPrecF)
        Me.Controls.Add(Me.lblInfoF)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me._lblAux_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(7, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDeclaracaoQuitacao"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Proc. Declaração Anual Quitação Débitos"
        Me._fmeAux_5.ResumeLayout(False)
        Me._fmeAux_3.ResumeLayout(False)
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_2.PerformLayout()
        Me._fmeAux_4.ResumeLayout(False)
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
