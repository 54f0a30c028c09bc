Partial Class frmRelRendaNaoFaturadaNovo
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelRendaNaoFaturadaNovo))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fmeFiltroClasses = New System.Windows.Forms.GroupBox
        Me.chktodos = New System.Windows.Forms.CheckBox
        Me.lsvClasses = New System.Windows.Forms.ListView
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox
        Me.chkPlanilha = New System.Windows.Forms.CheckBox
        Me.chkAbrePoderesPublicos = New System.Windows.Forms.CheckBox
        Me.chkConsProp = New System.Windows.Forms.CheckBox
        Me.chkGrupoA = New System.Windows.Forms.CheckBox
        Me.chkGrupoB = New System.Windows.Forms.CheckBox
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker
        Me._lblAux_0 = New System.Windows.Forms.Label
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox
        Me.optSintetico = New System.Windows.Forms.RadioButton
        Me.optAnalitico = New System.Windows.Forms.RadioButton
        Me._lblAux_1 = New System.Windows.Forms.Label
        Me.cmdProcessar = New System.Windows.Forms.Button
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.cmdImprimir = New System.Windows.Forms.Button
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.lblPerc = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optAssociado = New System.Windows.Forms.RadioButton
        Me.optNaoAssociado = New System.Windows.Forms.RadioButton
        Me.txtArquivo = New System.Windows.Forms.TextBox
        Me.cmdArquivo = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.fbdTsee = New System.Windows.Forms.FolderBrowserDialog
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog
        Me.dtpMesAnoReverso = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.fmeFiltroClasses.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'fmeFiltroClasses
        '
        Me.fmeFiltroClasses.BackColor = System.Drawing.SystemColors.Control
        Me.fmeFiltroClasses.Controls.Add(Me.chktodos)
        Me.fmeFiltroClasses.Controls.Add(Me.lsvClasses)
        Me.fmeFiltroClasses.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeFiltroClasses.Location = New System.Drawing.Point(226, -3)
        Me.fmeFiltroClasses.Name = "fmeFiltroClasses"
        Me.fmeFiltroClasses.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeFiltroClasses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeFiltroClasses.Size = New System.Drawing.Size(239, 184)
        Me.fmeFiltroClasses.TabIndex = 17
        Me.fmeFiltroClasses.TabStop = False
        '
        'chktodos
        '
        Me.chktodos.AutoSize = True
        Me.chktodos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chktodos.Location = New System.Drawing.Point(4, 10)
        Me.chktodos.Name = "chktodos"
        Me.chktodos.Size = New System.Drawing.Size(103, 17)
        Me.chktodos.TabIndex = 19
        Me.chktodos.Text = "Marcar Todas"
        Me.chktodos.UseVisualStyleBackColor = True
        '
        'lsvClasses
        '
        Me.lsvClasses.BackColor = System.Drawing.SystemColors.Window
        Me.lsvClasses.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lsvClasses.CheckBoxes = True
        Me.lsvClasses.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsvClasses.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsvClasses.FullRowSelect = True
        Me.lsvClasses.GridLines = True
        Me.lsvClasses.HideSelection = False
        Me.lsvClasses.LabelWrap = False
        Me.lsvClasses.Location = New System.Drawing.Point(4, 27)
        Me.lsvClasses.Name = "lsvClasses"
        Me.lsvClasses.Size = New System.Drawing.Size(228, 141)
        Me.lsvClasses.TabIndex = 18
        Me.lsvClasses.TabStop = False
        Me.lsvClasses.UseCompatibleStateImageBehavior = False
        Me.lsvClasses.View = System.Windows.Forms.View.Details
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.chkPlanilha)
        Me._fmeAux_0.Controls.Add(Me.chkAbrePoderesPublicos)
        Me._fmeAux_0.Controls.Add(Me.chkConsProp)
        Me._fmeAux_0.Controls.Add(Me.chkGrupoA)
        Me._fmeAux_0.Controls.Add(Me.chkGrupoB)
        Me._fmeAux_0.Controls.Add(Me.dtpMesAno)
        Me._fmeAux_0.Controls.Add(Me._lblAux_0)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(5, -3)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(215, 100)
        Me._fmeAux_0.TabIndex = 0
        Me._fmeAux_0.TabStop = False
        '
        'chkPlanilha
        '
        Me.chkPlanilha.AutoSize = True
        Me.chkPlanilha.Location = New System.Drawing.Point(7, 81)
        Me.chkPlanilha.Name = "chkPlanilha"
        Me.chkPlanilha.Size = New System.Drawing.Size(147, 17)
        Me.chkPlanilha.TabIndex = 24
        Me.chkPlanilha.Text = "Imprimir somente planilha"
        Me.chkPlanilha.UseVisualStyleBackColor = True
        '
        'chkAbrePoderesPublicos
        '
        Me.chkAbrePoderesPublicos.BackColor = System.Drawing.SystemColors.Control
        Me.chkAbrePoderesPublicos.Checked = True
        Me.chkAbrePoderesPublicos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAbrePoderesPublicos.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAbrePoderesPublicos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAbrePoderesPublicos.Location = New System.Drawing.Point(7, 65)
        Me.chkAbrePoderesPublicos.Name = "chkAbrePoderesPublicos"
        Me.chkAbrePoderesPublicos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAbrePoderesPublicos.Size = New System.Drawing.Size(135, 16)
        Me.chkAbrePoderesPublicos.TabIndex = 6
        Me.chkAbrePoderesPublicos.Text = "Abre Poderes Públicos"
        Me.chkAbrePoderesPublicos.UseVisualStyleBackColor = False
        '
        'chkConsProp
        '
        Me.chkConsProp.BackColor = System.Drawing.SystemColors.Control
        Me.chkConsProp.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkConsProp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkConsProp.Location = New System.Drawing.Point(7, 50)
        Me.chkConsProp.Name = "chkConsProp"
        Me.chkConsProp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkConsProp.Size = New System.Drawing.Size(136, 17)
        Me.chkConsProp.TabIndex = 5
        Me.chkConsProp.Text = "Inlcuir Consumo Próprio"
        Me.chkConsProp.UseVisualStyleBackColor = False
        '
        'chkGrupoA
        '
        Me.chkGrupoA.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoA.Checked = True
        Me.chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoA.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoA.Location = New System.Drawing.Point(7, 33)
        Me.chkGrupoA.Name = "chkGrupoA"
        Me.chkGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoA.Size = New System.Drawing.Size(65, 19)
        Me.chkGrupoA.TabIndex = 3
        Me.chkGrupoA.Text = "Grupo A"
        Me.chkGrupoA.UseVisualStyleBackColor = False
        '
        'chkGrupoB
        '
        Me.chkGrupoB.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoB.Checked = True
        Me.chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoB.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoB.Location = New System.Drawing.Point(78, 33)
        Me.chkGrupoB.Name = "chkGrupoB"
        Me.chkGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoB.Size = New System.Drawing.Size(64, 17)
        Me.chkGrupoB.TabIndex = 4
        Me.chkGrupoB.Text = "Grupo B"
        Me.chkGrupoB.UseVisualStyleBackColor = False
        '
        'dtpMesAno
        '
        Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpMesAno.Location = New System.Drawing.Point(84, 10)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(99, 21)
        Me.dtpMesAno.TabIndex = 2
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(8, 14)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(78, 13)
        Me._lblAux_0.TabIndex = 1
        Me._lblAux_0.Text = "Mês Ano Base:"
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.optSintetico)
        Me._fmeAux_1.Controls.Add(Me.optAnalitico)
        Me._fmeAux_1.Controls.Add(Me._lblAux_1)
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(7, 101)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(84, 80)
        Me._fmeAux_1.TabIndex = 7
        Me._fmeAux_1.TabStop = False
        '
        'optSintetico
        '
        Me.optSintetico.BackColor = System.Drawing.SystemColors.Control
        Me.optSintetico.Checked = True
        Me.optSintetico.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSintetico.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSintetico.Location = New System.Drawing.Point(5, 26)
        Me.optSintetico.Name = "optSintetico"
        Me.optSintetico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSintetico.Size = New System.Drawing.Size(69, 17)
        Me.optSintetico.TabIndex = 9
        Me.optSintetico.TabStop = True
        Me.optSintetico.Text = "Sintético"
        Me.optSintetico.UseVisualStyleBackColor = False
        '
        'optAnalitico
        '
        Me.optAnalitico.BackColor = System.Drawing.SystemColors.Control
        Me.optAnalitico.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAnalitico.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAnalitico.Location = New System.Drawing.Point(5, 49)
        Me.optAnalitico.Name = "optAnalitico"
        Me.optAnalitico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAnalitico.Size = New System.Drawing.Size(67, 16)
        Me.optAnalitico.TabIndex = 10
        Me.optAnalitico.TabStop = True
        Me.optAnalitico.Text = "Analítico"
        Me.optAnalitico.UseVisualStyleBackColor = False
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(4, 10)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(76, 13)
        Me._lblAux_1.TabIndex = 8
        Me._lblAux_1.Text = "Tipo Listagem:"
        '
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Image = CType(resources.GetObject("cmdProcessar.Image"), System.Drawing.Image)
        Me.cmdProcessar.Location = New System.Drawing.Point(234, 214)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(73, 57)
        Me.cmdProcessar.TabIndex = 11
        Me.cmdProcessar.Text = "P&rocessar"
        Me.cmdProcessar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProcessar.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.Location = New System.Drawing.Point(392, 214)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.TabIndex = 13
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.Location = New System.Drawing.Point(313, 214)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
        Me.cmdImprimir.TabIndex = 12
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(1, 291)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(422, 17)
        Me.ProgressBar.TabIndex = 15
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(421, 291)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 16
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(1, 274)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(464, 17)
        Me.lblInfo.TabIndex = 14
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.optAssociado)
        Me.GroupBox1.Controls.Add(Me.optNaoAssociado)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(93, 101)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(126, 80)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        '
        'optAssociado
        '
        Me.optAssociado.BackColor = System.Drawing.SystemColors.Control
        Me.optAssociado.Checked = True
        Me.optAssociado.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAssociado.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAssociado.Location = New System.Drawing.Point(7, 8)
        Me.optAssociado.Name = "optAssociado"
        Me.optAssociado.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAssociado.Size = New System.Drawing.Size(105, 29)
        Me.optAssociado.TabIndex = 9
        Me.optAssociado.TabStop = True
        Me.optAssociado.Text = "Associado"
        Me.optAssociado.UseVisualStyleBackColor = False
        '
        'optNaoAssociado
        '
        Me.optNaoAssociado.BackColor = System.Drawing.SystemColors.Control
        Me.optNaoAssociado.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNaoAssociado.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNaoAssociado.Location = New System.Drawing.Point(7, 43)
        Me.optNaoAssociado.Name = "optNaoAssociado"
        Me.optNaoAssociado.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNaoAssociado.Size = New System.Drawing.Size(111, 21)
        Me.optNaoAssociado.TabIndex = 10
        Me.optNaoAssociado.TabStop = True
        Me.optNaoAssociado.Text = "Não Associado"
        Me.optNaoAssociado.UseVisualStyleBackColor = False
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(83, 187)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(381, 21)
        Me.txtArquivo.TabIndex = 29
        Me.txtArquivo.TabStop = False
        '
        'cmdArquivo
        '
        Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
        Me.cmdArquivo.Location = New System.Drawing.Point(55, 183)
        Me.cmdArquivo.Name = "cmdArquivo"
        Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
        Me.cmdArquivo.TabIndex = 28
        Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdArquivo.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 190)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Arquivo:"
        '
        'dtpMesAnoReverso
        '
        Me.dtpMesAnoReverso.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpMesAnoReverso.Location = New System.Drawing.Point(83, 233)
        Me.dtpMesAnoReverso.Name = "dtpMesAnoReverso"
        Me.dtpMesAnoReverso.Size = New System.Drawing.Size(99, 21)
        Me.dtpMesAnoReverso.TabIndex = 30
        Me.dtpMesAnoReverso.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(26, 239)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Reverso:"
        Me.Label2.Visible = False
        '
        'frmRelRendaNaoFaturadaNovo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(473, 317)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpMesAnoReverso)
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me.cmdArquivo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.fmeFiltroClasses)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRelRendaNaoFaturadaNovo"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório de renda não faturada"
        Me.fmeFiltroClasses.ResumeLayout(False)
        Me.fmeFiltroClasses.PerformLayout()
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_1.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents optAssociado As System.Windows.Forms.RadioButton
    Public WithEvents optNaoAssociado As System.Windows.Forms.RadioButton
    Public WithEvents txtArquivo As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents dialArqOpen As System.Windows.Forms.OpenFileDialog
End Class
