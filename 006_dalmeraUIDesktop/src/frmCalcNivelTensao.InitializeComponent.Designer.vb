Partial Class frmCalcNivelTensao
    Inherits System.Windows.Forms.Form

#Region "Código gerado pelo Windows Form Designer"
    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Ele pode ser modificado usando o Windows Form Designer.
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAjuda = New System.Windows.Forms.Button()
        Me.fmeRessarcimento = New System.Windows.Forms.Panel()
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
        Me.txtCodigoRessarcimento = New System.Windows.Forms.TextBox()
        Me.txtDescricaoRessarcimento = New System.Windows.Forms.TextBox()
        Me.txtValorRessarcimento = New System.Windows.Forms.TextBox()
        Me.cmdReFechar = New System.Windows.Forms.Button()
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.txtReferencia = New System.Windows.Forms.TextBox()
        Me.dtpIni = New System.Windows.Forms.DateTimePicker()
        Me.dtpFim = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_23 = New System.Windows.Forms.Label()
        Me._lblAux_22 = New System.Windows.Forms.Label()
        Me._lblAux_20 = New System.Windows.Forms.Label()
        Me._lblAux_19 = New System.Windows.Forms.Label()
        Me._lblAux_18 = New System.Windows.Forms.Label()
        Me._lblAux_17 = New System.Windows.Forms.Label()
        Me._lblAux_21 = New System.Windows.Forms.Label()
        Me.cmdAnalizar = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdLocalizar = New System.Windows.Forms.Button()
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.txtTa = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtGrupo = New System.Windows.Forms.TextBox()
        Me.txtTensao = New System.Windows.Forms.TextBox()
        Me.txtRegiao = New System.Windows.Forms.TextBox()
        Me.txtFase = New System.Windows.Forms.TextBox()
        Me.txtSituacao = New System.Windows.Forms.TextBox()
        Me.txtKei = New System.Windows.Forms.TextBox()
        Me.txtTipoTensao = New System.Windows.Forms.TextBox()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_10 = New System.Windows.Forms.Label()
        Me._lblAux_11 = New System.Windows.Forms.Label()
        Me._lblAux_12 = New System.Windows.Forms.Label()
        Me._lblAuxi_102 = New System.Windows.Forms.Label()
        Me._lblAuxi_18 = New System.Windows.Forms.Label()
        Me._lblAuxi_21 = New System.Windows.Forms.Label()
        Me._lblAux_13 = New System.Windows.Forms.Label()
        Me._lblAux_14 = New System.Windows.Forms.Label()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me.txtDRP = New System.Windows.Forms.TextBox()
        Me.txtDRPm = New System.Windows.Forms.TextBox()
        Me.txtDRC = New System.Windows.Forms.TextBox()
        Me.txtDRCm = New System.Windows.Forms.TextBox()
        Me.txtK1 = New System.Windows.Forms.TextBox()
        Me.txtK2 = New System.Windows.Forms.TextBox()
        Me.txtIni = New System.Windows.Forms.TextBox()
        Me.txtFim = New System.Windows.Forms.TextBox()
        Me.txtDiasMedicao = New System.Windows.Forms.TextBox()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me._lblAux_6 = New System.Windows.Forms.Label()
        Me._lblAux_7 = New System.Windows.Forms.Label()
        Me._lblAux_8 = New System.Windows.Forms.Label()
        Me._lblAux_9 = New System.Windows.Forms.Label()
        Me._lblAux_15 = New System.Windows.Forms.Label()
        Me._lblAux_16 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblAuxi = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lvwNivelTensao = New System.Windows.Forms.ListView()
        Me.lvwFaturasEnergia = New System.Windows.Forms.ListView()
        Me.fmeRessarcimento.SuspendLayout()
        Me._fmeAux_2.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAuxi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdAjuda
        '
        Me.cmdAjuda.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAjuda.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAjuda.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAjuda.Location = New System.Drawing.Point(936, 5)
        Me.cmdAjuda.Name = "cmdAjuda"
        Me.cmdAjuda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAjuda.Size = New System.Drawing.Size(73, 25)
        Me.cmdAjuda.TabIndex = 65
        Me.cmdAjuda.TabStop = False
        Me.cmdAjuda.Text = "A&juda"
        Me.cmdAjuda.UseVisualStyleBackColor = False
        '
        'fmeRessarcimento
        '
        Me.fmeRessarcimento.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.fmeRessarcimento.Controls.Add(Me._fmeAux_2)
        Me.fmeRessarcimento.Controls.Add(Me._lblAux_21)
        Me.fmeRessarcimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmeRessarcimento.Enabled = False
        Me.fmeRessarcimento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeRessarcimento.Location = New System.Drawing.Point(171, 181)
        Me.fmeRessarcimento.Name = "fmeRessarcimento"
        Me.fmeRessarcimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeRessarcimento.Size = New System.Drawing.Size(672, 85)
        Me.fmeRessarcimento.TabIndex = 48
        Me.fmeRessarcimento.Visible = False
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.txtCodigoRessarcimento)
        Me._fmeAux_2.Controls.Add(Me.txtDescricaoRessarcimento)
        Me._fmeAux_2.Controls.Add(Me.txtValorRessarcimento)
        Me._fmeAux_2.Controls.Add(Me.cmdReFechar)
        Me._fmeAux_2.Controls.Add(Me.cmdSalvar)
        Me._fmeAux_2.Controls.Add(Me.txtReferencia)
        Me._fmeAux_2.Controls.Add(Me.dtpIni)
        Me._fmeAux_2.Controls.Add(Me.dtpFim)
        Me._fmeAux_2.Controls.Add(Me._lblAux_23)
        Me._fmeAux_2.Controls.Add(Me._lblAux_22)
        Me._fmeAux_2.Controls.Add(Me._lblAux_20)
        Me._fmeAux_2.Controls.Add(Me._lblAux_19)
        Me._fmeAux_2.Controls.Add(Me._lblAux_18)
        Me._fmeAux_2.Controls.Add(Me._lblAux_17)
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(2, 21)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(668, 62)
        Me._fmeAux_2.TabIndex = 50
        Me._fmeAux_2.TabStop = False
        '
        'txtCodigoRessarcimento
        '
        Me.txtCodigoRessarcimento.AcceptsReturn = True
        Me.txtCodigoRessarcimento.BackColor = System.Drawing.SystemColors.Control
        Me.txtCodigoRessarcimento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigoRessarcimento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoRessarcimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigoRessarcimento.Location = New System.Drawing.Point(59, 6)
        Me.txtCodigoRessarcimento.MaxLength = 50
        Me.txtCodigoRessarcimento.Name = "txtCodigoRessarcimento"
        Me.txtCodigoRessarcimento.ReadOnly = True
        Me.txtCodigoRessarcimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigoRessarcimento.Size = New System.Drawing.Size(80, 21)
        Me.txtCodigoRessarcimento.TabIndex = 52
        Me.txtCodigoRessarcimento.TabStop = False
        Me.txtCodigoRessarcimento.Text = "9070000040"
        Me.txtCodigoRessarcimento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDescricaoRessarcimento
        '
        Me.txtDescricaoRessarcimento.AcceptsReturn = True
        Me.txtDescricaoRessarcimento.BackColor = System.Drawing.SystemColors.Control
        Me.txtDescricaoRessarcimento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescricaoRessarcimento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricaoRessarcimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescricaoRessarcimento.Location = New System.Drawing.Point(194, 6)
        Me.txtDescricaoRessarcimento.MaxLength = 50
        Me.txtDescricaoRessarcimento.Name = "txtDescricaoRessarcimento"
        Me.txtDescricaoRessarcimento.ReadOnly = True
        Me.txtDescricaoRessarcimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescricaoRessarcimento.Size = New System.Drawing.Size(200, 21)
        Me.txtDescricaoRessarcimento.TabIndex = 54
        Me.txtDescricaoRessarcimento.TabStop = False
        Me.txtDescricaoRessarcimento.Text = "RESSARCIMENTO NÍVEL DE TENSÃO"
        '
        'txtValorRessarcimento
        '
        Me.txtValorRessarcimento.AcceptsReturn = True
        Me.txtValorRessarcimento.BackColor = System.Drawing.SystemColors.Control
        Me.txtValorRessarcimento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorRessarcimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorRessarcimento.Location = New System.Drawing.Point(299, 31)
        Me.txtValorRessarcimento.MaxLength = 0
        Me.txtValorRessarcimento.Name = "txtValorRessarcimento"
        Me.txtValorRessarcimento.ReadOnly = True
        Me.txtValorRessarcimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorRessarcimento.Size = New System.Drawing.Size(95, 21)
        Me.txtValorRessarcimento.TabIndex = 58
        Me.txtValorRessarcimento.TabStop = False
        Me.txtValorRessarcimento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdReFechar
        '
        Me.cmdReFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReFechar.Location = New System.Drawing.Point(592, 2)
        Me.cmdReFechar.Name = "cmdReFechar"
        Me.cmdReFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdReFechar.TabIndex = 64
        Me.cmdReFechar.Text = "&Cancelar"
        Me.cmdReFechar.UseVisualStyleBackColor = False
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Location = New System.Drawing.Point(519, 2)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
        Me.cmdSalvar.TabIndex = 63
        Me.cmdSalvar.Text = "&Ok"
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'txtReferencia
        '
        Me.txtReferencia.AcceptsReturn = True
        Me.txtReferencia.BackColor = System.Drawing.SystemColors.Control
        Me.txtReferencia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReferencia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReferencia.Location = New System.Drawing.Point(59, 31)
        Me.txtReferencia.MaxLength = 50
        Me.txtReferencia.Name = "txtReferencia"
        Me.txtReferencia.ReadOnly = True
        Me.txtReferencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReferencia.Size = New System.Drawing.Size(168, 21)
        Me.txtReferencia.TabIndex = 56
        Me.txtReferencia.TabStop = False
        Me.txtReferencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtpIni
        '
        Me.dtpIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpIni.Location = New System.Drawing.Point(437, 6)
        Me.dtpIni.Name = "dtpIni"
        Me.dtpIni.Size = New System.Drawing.Size(81, 21)
        Me.dtpIni.TabIndex = 60
        '
        'dtpFim
        '
        Me.dtpFim.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFim.Location = New System.Drawing.Point(437, 31)
        Me.dtpFim.Name = "dtpFim"
        Me.dtpFim.Size = New System.Drawing.Size(81, 21)
        Me.dtpFim.TabIndex = 62
        '
        '_lblAux_23
        '
        Me._lblAux_23.AutoSize = True
        Me._lblAux_23.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_23, CType(23, Short))
        Me._lblAux_23.Location = New System.Drawing.Point(399, 35)
        Me._lblAux_23.Name = "_lblAux_23"
        Me._lblAux_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_23.Size = New System.Drawing.Size(33, 13)
        Me._lblAux_23.TabIndex = 61
        Me._lblAux_23.Text = "Final:"
        '
        '_lblAux_22
        '
        Me._lblAux_22.AutoSize = True
        Me._lblAux_22.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_22, CType(22, Short))
        Me._lblAux_22.Location = New System.Drawing.Point(399, 10)
        Me._lblAux_22.Name = "_lblAux_22"
        Me._lblAux_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_22.Size = New System.Drawing.Size(38, 13)
        Me._lblAux_22.TabIndex = 59
        Me._lblAux_22.Text = "Inicial:"
        '
        '_lblAux_20
        '
        Me._lblAux_20.AutoSize = True
        Me._lblAux_20.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_20.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_20, CType(20, Short))
        Me._lblAux_20.Location = New System.Drawing.Point(5, 10)
        Me._lblAux_20.Name = "_lblAux_20"
        Me._lblAux_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_20.Size = New System.Drawing.Size(44, 13)
        Me._lblAux_20.TabIndex = 51
        Me._lblAux_20.Text = "Código:"
        '
        '_lblAux_19
        '
        Me._lblAux_19.AutoSize = True
        Me._lblAux_19.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_19.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_19, CType(19, Short))
        Me._lblAux_19.Location = New System.Drawing.Point(142, 10)
        Me._lblAux_19.Name = "_lblAux_19"
        Me._lblAux_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_19.Size = New System.Drawing.Size(57, 13)
        Me._lblAux_19.TabIndex = 53
        Me._lblAux_19.Text = "Descrição:"
        '
        '_lblAux_18
        '
        Me._lblAux_18.AutoSize = True
        Me._lblAux_18.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_18.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_18, CType(18, Short))
        Me._lblAux_18.Location = New System.Drawing.Point(271, 35)
        Me._lblAux_18.Name = "_lblAux_18"
        Me._lblAux_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_18.Size = New System.Drawing.Size(35, 13)
        Me._lblAux_18.TabIndex = 57
        Me._lblAux_18.Text = "Valor:"
        '
        '_lblAux_17
        '
        Me._lblAux_17.AutoSize = True
        Me._lblAux_17.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_17.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_17, CType(17, Short))
        Me._lblAux_17.Location = New System.Drawing.Point(3, 35)
        Me._lblAux_17.Name = "_lblAux_17"
        Me._lblAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_17.Size = New System.Drawing.Size(63, 13)
        Me._lblAux_17.TabIndex = 55
        Me._lblAux_17.Text = "Referência:"
        '
        '_lblAux_21
        '
        Me._lblAux_21.AutoSize = True
        Me._lblAux_21.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_21.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblAux.SetIndex(Me._lblAux_21, CType(21, Short))
        Me._lblAux_21.Location = New System.Drawing.Point(8, 3)
        Me._lblAux_21.Name = "_lblAux_21"
        Me._lblAux_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_21.Size = New System.Drawing.Size(209, 13)
        Me._lblAux_21.TabIndex = 49
        Me._lblAux_21.Text = "Dados para faturar o ressarcimento"
        '
        'cmdAnalizar
        '
        Me.cmdAnalizar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAnalizar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAnalizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAnalizar.Location = New System.Drawing.Point(102, 5)
        Me.cmdAnalizar.Name = "cmdAnalizar"
        Me.cmdAnalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAnalizar.Size = New System.Drawing.Size(73, 25)
        Me.cmdAnalizar.TabIndex = 37
        Me.cmdAnalizar.Text = "&Analisar"
        Me.cmdAnalizar.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(360, 5)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 1
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdLocalizar
        '
        Me.cmdLocalizar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizar.Location = New System.Drawing.Point(4, 5)
        Me.cmdLocalizar.Name = "cmdLocalizar"
        Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizar.Size = New System.Drawing.Size(73, 25)
        Me.cmdLocalizar.TabIndex = 0
        Me.cmdLocalizar.Text = "&Localizar"
        Me.cmdLocalizar.UseVisualStyleBackColor = False
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.txtTa)
        Me._fmeAux_0.Controls.Add(Me.txtConta)
        Me._fmeAux_0.Controls.Add(Me.txtLivro)
        Me._fmeAux_0.Controls.Add(Me.txtZona)
        Me._fmeAux_0.Controls.Add(Me.txtNome)
        Me._fmeAux_0.Controls.Add(Me.txtGrupo)
        Me._fmeAux_0.Controls.Add(Me.txtTensao)
        Me._fmeAux_0.Controls.Add(Me.txtRegiao)
        Me._fmeAux_0.Controls.Add(Me.txtFase)
        Me._fmeAux_0.Controls.Add(Me.txtSituacao)
        Me._fmeAux_0.Controls.Add(Me.txtKei)
        Me._fmeAux_0.Controls.Add(Me.txtTipoTensao)
        Me._fmeAux_0.Controls.Add(Me._lblAux_0)
        Me._fmeAux_0.Controls.Add(Me._lblAux_10)
        Me._fmeAux_0.Controls.Add(Me._lblAux_11)
        Me._fmeAux_0.Controls.Add(Me._lblAux_12)
        Me._fmeAux_0.Controls.Add(Me._lblAuxi_102)
        Me._fmeAux_0.Controls.Add(Me._lblAuxi_18)
        Me._fmeAux_0.Controls.Add(Me._lblAuxi_21)
        Me._fmeAux_0.Controls.Add(Me._lblAux_13)
        Me._fmeAux_0.Controls.Add(Me._lblAux_14)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(3, 32)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(1008, 65)
        Me._fmeAux_0.TabIndex = 2
        Me._fmeAux_0.TabStop = False
        '
        'txtTa
        '
        Me.txtTa.AcceptsReturn = True
        Me.txtTa.BackColor = System.Drawing.SystemColors.Control
        Me.txtTa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTa.ForeColor = System.Drawing.Color.Black
        Me.txtTa.Location = New System.Drawing.Point(359, 12)
        Me.txtTa.MaxLength = 0
        Me.txtTa.Name = "txtTa"
        Me.txtTa.ReadOnly = True
        Me.txtTa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTa.Size = New System.Drawing.Size(57, 21)
        Me.txtTa.TabIndex = 10
        Me.txtTa.TabStop = False
        Me.txtTa.Tag = "consum"
        Me.txtTa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Control
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(117, 12)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.ReadOnly = True
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(57, 21)
        Me.txtConta.TabIndex = 6
        Me.txtConta.TabStop = False
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Control
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(85, 12)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.ReadOnly = True
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(29, 21)
        Me.txtLivro.TabIndex = 5
        Me.txtLivro.TabStop = False
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Control
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(44, 12)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.ReadOnly = True
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(38, 21)
        Me.txtZona.TabIndex = 4
        Me.txtZona.TabStop = False
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = True
        Me.txtNome.BackColor = System.Drawing.SystemColors.Control
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.ForeColor = System.Drawing.Color.Black
        Me.txtNome.Location = New System.Drawing.Point(4, 37)
        Me.txtNome.MaxLength = 0
        Me.txtNome.Name = "txtNome"
        Me.txtNome.ReadOnly = True
        Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNome.Size = New System.Drawing.Size(998, 21)
        Me.txtNome.TabIndex = 23
        Me.txtNome.TabStop = False
        Me.txtNome.Tag = "consum"
        '
        'txtGrupo
        '
        Me.txtGrupo.AcceptsReturn = True
        Me.txtGrupo.BackColor = System.Drawing.SystemColors.Control
        Me.txtGrupo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGrupo.ForeColor = System.Drawing.Color.Black
        Me.txtGrupo.Location = New System.Drawing.Point(230, 12)
        Me.txtGrupo.MaxLength = 0
        Me.txtGrupo.Name = "txtGrupo"
        Me.txtGrupo.ReadOnly = True
        Me.txtGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGrupo.Size = New System.Drawing.Size(27, 21)
        Me.txtGrupo.TabIndex = 8
        Me.txtGrupo.TabStop = False
        Me.txtGrupo.Tag = "consum"
        Me.txtGrupo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTensao
        '
        Me.txtTensao.AcceptsReturn = True
        Me.txtTensao.BackColor = System.Drawing.SystemColors.Control
        Me.txtTensao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTensao.ForeColor = System.Drawing.Color.Black
        Me.txtTensao.Location = New System.Drawing.Point(833, 12)
        Me.txtTensao.MaxLength = 0
        Me.txtTensao.Name = "txtTensao"
        Me.txtTensao.ReadOnly = True
        Me.txtTensao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTensao.Size = New System.Drawing.Size(54, 21)
        Me.txtTensao.TabIndex = 18
        Me.txtTensao.TabStop = False
        Me.txtTensao.Tag = "consum"
        Me.txtTensao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRegiao
        '
        Me.txtRegiao.AcceptsReturn = True
        Me.txtRegiao.BackColor = System.Drawing.SystemColors.Control
        Me.txtRegiao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRegiao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRegiao.Location = New System.Drawing.Point(609, 12)
        Me.txtRegiao.MaxLength = 0
        Me.txtRegiao.Name = "txtRegiao"
        Me.txtRegiao.ReadOnly = True
        Me.txtRegiao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRegiao.Size = New System.Drawing.Size(47, 21)
        Me.txtRegiao.TabIndex = 14
        Me.txtRegiao.TabStop = False
        '
        'txtFase
        '
        Me.txtFase.AcceptsReturn = True
        Me.txtFase.BackColor = System.Drawing.SystemColors.Control
        Me.txtFase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFase.Location = New System.Drawing.Point(695, 12)
        Me.txtFase.MaxLength = 0
        Me.txtFase.Name = "txtFase"
        Me.txtFase.ReadOnly = True
        Me.txtFase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFase.Size = New System.Drawing.Size(88, 21)
        Me.txtFase.TabIndex = 16
        Me.txtFase.TabStop = False
        Me.txtFase.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSituacao
        '
        Me.txtSituacao.AcceptsReturn = True
        Me.txtSituacao.BackColor = System.Drawing.SystemColors.Control
        Me.txtSituacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSituacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSituacao.Location = New System.Drawing.Point(477, 12)
        Me.txtSituacao.MaxLength = 0
        Me.txtSituacao.Name = "txtSituacao"
        Me.txtSituacao.ReadOnly = True
        Me.txtSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSituacao.Size = New System.Drawing.Size(85, 21)
        Me.txtSituacao.TabIndex = 12
        Me.txtSituacao.TabStop = False
        Me.txtSituacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtKei
        '
        Me.txtKei.AcceptsReturn = True
        Me.txtKei.BackColor = System.Drawing.SystemColors.Control
        Me.txtKei.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKei.ForeColor = System.Drawing.Color.Black
        Me.txtKei.Location = New System.Drawing.Point(913, 12)
        Me.txtKei.MaxLength = 0
        Me.txtKei.Name = "txtKei"
        Me.txtKei.ReadOnly = True
        Me.txtKei.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKei.Size = New System.Drawing.Size(27, 21)
        Me.txtKei.TabIndex = 20
        Me.txtKei.TabStop = False
        Me.txtKei.Tag = "consum"
        Me.txtKei.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTipoTensao
        '
        Me.txtTipoTensao.AcceptsReturn = True
        Me.txtTipoTensao.BackColor = System.Drawing.SystemColors.Control
        Me.txtTipoTensao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTipoTensao.ForeColor = System.Drawing.Color.Black
        Me.txtTipoTensao.Location = New System.Drawing.Point(974, 12)
        Me.txtTipoTensao.MaxLength = 0
        Me.txtTipoTensao.Name = "txtTipoTensao"
        Me.txtTipoTensao.ReadOnly = True
        Me.txtTipoTensao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTipoTensao.Size = New System.Drawing.Size(27, 21)
        Me.txtTipoTensao.TabIndex = 22
        Me.txtTipoTensao.TabStop = False
        Me.txtTipoTensao.Tag = "consum"
        Me.txtTipoTensao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(4, 16)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(37, 13)
        Me._lblAux_0.TabIndex = 3
        Me._lblAux_0.Text = "Z.L.C:"
        '
        '_lblAux_10
        '
        Me._lblAux_10.AutoSize = True
        Me._lblAux_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
        Me._lblAux_10.Location = New System.Drawing.Point(278, 16)
        Me._lblAux_10.Name = "_lblAux_10"
        Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_10.Size = New System.Drawing.Size(83, 13)
        Me._lblAux_10.TabIndex = 9
        Me._lblAux_10.Text = "Grupo Tarifário:"
        '
        '_lblAux_11
        '
        Me._lblAux_11.AutoSize = True
        Me._lblAux_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
        Me._lblAux_11.Location = New System.Drawing.Point(190, 16)
        Me._lblAux_11.Name = "_lblAux_11"
        Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_11.Size = New System.Drawing.Size(40, 13)
        Me._lblAux_11.TabIndex = 7
        Me._lblAux_11.Text = "Grupo:"
        '
        '_lblAux_12
        '
        Me._lblAux_12.AutoSize = True
        Me._lblAux_12.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
        Me._lblAux_12.Location = New System.Drawing.Point(787, 16)
        Me._lblAux_12.Name = "_lblAux_12"
        Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_12.Size = New System.Drawing.Size(46, 13)
        Me._lblAux_12.TabIndex = 17
        Me._lblAux_12.Text = "Tensão:"
        '
        '_lblAuxi_102
        '
        Me._lblAuxi_102.AutoSize = True
        Me._lblAuxi_102.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_102.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_102.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_102, CType(102, Short))
        Me._lblAuxi_102.Location = New System.Drawing.Point(661, 16)
        Me._lblAuxi_102.Name = "_lblAuxi_102"
        Me._lblAuxi_102.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_102.Size = New System.Drawing.Size(34, 13)
        Me._lblAuxi_102.TabIndex = 15
        Me._lblAuxi_102.Text = "Fase:"
        '
        '_lblAuxi_18
        '
        Me._lblAuxi_18.AutoSize = True
        Me._lblAuxi_18.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_18, CType(18, Short))
        Me._lblAuxi_18.Location = New System.Drawing.Point(426, 16)
        Me._lblAuxi_18.Name = "_lblAuxi_18"
        Me._lblAuxi_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_18.Size = New System.Drawing.Size(52, 13)
        Me._lblAuxi_18.TabIndex = 11
        Me._lblAuxi_18.Text = "Situação:"
        '
        '_lblAuxi_21
        '
        Me._lblAuxi_21.AutoSize = True
        Me._lblAuxi_21.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_21, CType(21, Short))
        Me._lblAuxi_21.Location = New System.Drawing.Point(566, 16)
        Me._lblAuxi_21.Name = "_lblAuxi_21"
        Me._lblAuxi_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_21.Size = New System.Drawing.Size(44, 13)
        Me._lblAuxi_21.TabIndex = 13
        Me._lblAuxi_21.Text = "Região:"
        '
        '_lblAux_13
        '
        Me._lblAux_13.AutoSize = True
        Me._lblAux_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
        Me._lblAux_13.Location = New System.Drawing.Point(891, 16)
        Me._lblAux_13.Name = "_lblAux_13"
        Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_13.Size = New System.Drawing.Size(25, 13)
        Me._lblAux_13.TabIndex = 19
        Me._lblAux_13.Text = "Kei:"
        '
        '_lblAux_14
        '
        Me._lblAux_14.AutoSize = True
        Me._lblAux_14.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
        Me._lblAux_14.Location = New System.Drawing.Point(945, 16)
        Me._lblAux_14.Name = "_lblAux_14"
        Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_14.Size = New System.Drawing.Size(31, 13)
        Me._lblAux_14.TabIndex = 21
        Me._lblAux_14.Text = "Tipo:"
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.txtDRP)
        Me._fmeAux_1.Controls.Add(Me.txtDRPm)
        Me._fmeAux_1.Controls.Add(Me.txtDRC)
        Me._fmeAux_1.Controls.Add(Me.txtDRCm)
        Me._fmeAux_1.Controls.Add(Me.txtK1)
        Me._fmeAux_1.Controls.Add(Me.txtK2)
        Me._fmeAux_1.Controls.Add(Me.txtIni)
        Me._fmeAux_1.Controls.Add(Me.txtFim)
        Me._fmeAux_1.Controls.Add(Me.txtDiasMedicao)
        Me._fmeAux_1.Controls.Add(Me._lblAux_1)
        Me._fmeAux_1.Controls.Add(Me._lblAux_2)
        Me._fmeAux_1.Controls.Add(Me._lblAux_4)
        Me._fmeAux_1.Controls.Add(Me._lblAux_5)
        Me._fmeAux_1.Controls.Add(Me._lblAux_6)
        Me._fmeAux_1.Controls.Add(Me._lblAux_7)
        Me._fmeAux_1.Controls.Add(Me._lblAux_8)
        Me._fmeAux_1.Controls.Add(Me._lblAux_9)
        Me._fmeAux_1.Controls.Add(Me._lblAux_15)
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(3, 247)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(1008, 41)
        Me._fmeAux_1.TabIndex = 26
        Me._fmeAux_1.TabStop = False
        '
        'txtDRP
        '
        Me.txtDRP.AcceptsReturn = True
        Me.txtDRP.BackColor = System.Drawing.SystemColors.Window
        Me.txtDRP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDRP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDRP.Location = New System.Drawing.Point(40, 13)
        Me.txtDRP.MaxLength = 0
        Me.txtDRP.Name = "txtDRP"
        Me.txtDRP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDRP.Size = New System.Drawing.Size(62, 21)
        Me.txtDRP.TabIndex = 28
        Me.txtDRP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDRPm
        '
        Me.txtDRPm.AcceptsReturn = True
        Me.txtDRPm.BackColor = System.Drawing.SystemColors.Window
        Me.txtDRPm.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDRPm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDRPm.Location = New System.Drawing.Point(146, 13)
        Me.txtDRPm.MaxLength = 0
        Me.txtDRPm.Name = "txtDRPm"
        Me.txtDRPm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDRPm.Size = New System.Drawing.Size(62, 21)
        Me.txtDRPm.TabIndex = 30
        Me.txtDRPm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDRC
        '
        Me.txtDRC.AcceptsReturn = True
        Me.txtDRC.BackColor = System.Drawing.SystemColors.Window
        Me.txtDRC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDRC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDRC.Location = New System.Drawing.Point(360, 13)
        Me.txtDRC.MaxLength = 0
        Me.txtDRC.Name = "txtDRC"
        Me.txtDRC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDRC.Size = New System.Drawing.Size(62, 21)
        Me.txtDRC.TabIndex = 34
        Me.txtDRC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDRCm
        '
        Me.txtDRCm.AcceptsReturn = True
        Me.txtDRCm.BackColor = System.Drawing.SystemColors.Window
        Me.txtDRCm.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDRCm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDRCm.Location = New System.Drawing.Point(479, 13)
        Me.txtDRCm.MaxLength = 0
        Me.txtDRCm.Name = "txtDRCm"
        Me.txtDRCm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDRCm.Size = New System.Drawing.Size(62, 21)
        Me.txtDRCm.TabIndex = 36
        Me.txtDRCm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtK1
        '
        Me.txtK1.AcceptsReturn = True
        Me.txtK1.BackColor = System.Drawing.SystemColors.Control
        Me.txtK1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtK1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtK1.Location = New System.Drawing.Point(254, 13)
        Me.txtK1.MaxLength = 0
        Me.txtK1.Name = "txtK1"
        Me.txtK1.ReadOnly = True
        Me.txtK1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtK1.Size = New System.Drawing.Size(42, 21)
        Me.txtK1.TabIndex = 32
        Me.txtK1.TabStop = False
        Me.txtK1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtK2
        '
        Me.txtK2.AcceptsReturn = True
        Me.txtK2.BackColor = System.Drawing.SystemColors.Control
        Me.txtK2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtK2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtK2.Location = New System.Drawing.Point(568, 13)
        Me.txtK2.MaxLength = 0
        Me.txtK2.Name = "txtK2"
        Me.txtK2.ReadOnly = True
        Me.txtK2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtK2.Size = New System.Drawing.Size(42, 21)
        Me.txtK2.TabIndex = 39
        Me.txtK2.TabStop = False
        Me.txtK2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIni
        '
        Me.txtIni.AcceptsReturn = True
        Me.txtIni.BackColor = System.Drawing.SystemColors.Control
        Me.txtIni.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIni.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIni.Location = New System.Drawing.Point(719, 13)
        Me.txtIni.MaxLength = 0
        Me.txtIni.Name = "txtIni"
        Me.txtIni.ReadOnly = True
        Me.txtIni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIni.Size = New System.Drawing.Size(85, 21)
        Me.txtIni.TabIndex = 41
        Me.txtIni.TabStop = False
        Me.txtIni.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtFim
        '
        Me.txtFim.AcceptsReturn = True
        Me.txtFim.BackColor = System.Drawing.SystemColors.Control
        Me.txtFim.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFim.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFim.Location = New System.Drawing.Point(842, 13)
        Me.txtFim.MaxLength = 0
        Me.txtFim.Name = "txtFim"
        Me.txtFim.ReadOnly = True
        Me.txtFim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFim.Size = New System.Drawing.Size(85, 21)
        Me.txtFim.TabIndex = 43
        Me.txtFim.TabStop = False
        Me.txtFim.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDiasMedicao
        '
        Me.txtDiasMedicao.AcceptsReturn = True
        Me.txtDiasMedicao.BackColor = System.Drawing.SystemColors.Control
        Me.txtDiasMedicao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDiasMedicao.ForeColor = System.Drawing.Color.Black
        Me.txtDiasMedicao.Location = New System.Drawing.Point(966, 13)
        Me.txtDiasMedicao.MaxLength = 0
        Me.txtDiasMedicao.Name = "txtDiasMedicao"
        Me.txtDiasMedicao.ReadOnly = True
        Me.txtDiasMedicao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiasMedicao.Size = New System.Drawing.Size(32, 21)
        Me.txtDiasMedicao.TabIndex = 45
        Me.txtDiasMedicao.TabStop = False
        Me.txtDiasMedicao.Tag = "consum"
        Me.txtDiasMedicao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(683, 17)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(36, 13)
        Me._lblAux_1.TabIndex = 40
        Me._lblAux_1.Text = "Inicio:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(814, 17)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(27, 13)
        Me._lblAux_2.TabIndex = 42
        Me._lblAux_2.Text = "Fim:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(7, 17)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(31, 13)
        Me._lblAux_4.TabIndex = 27
        Me._lblAux_4.Text = "DRP:"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(107, 17)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(39, 13)
        Me._lblAux_5.TabIndex = 29
        Me._lblAux_5.Text = "DRPm:"
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(327, 17)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(32, 13)
        Me._lblAux_6.TabIndex = 33
        Me._lblAux_6.Text = "DRC:"
        '
        '_lblAux_7
        '
        Me._lblAux_7.AutoSize = True
        Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
        Me._lblAux_7.Location = New System.Drawing.Point(440, 17)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(40, 13)
        Me._lblAux_7.TabIndex = 35
        Me._lblAux_7.Text = "DRCm:"
        '
        '_lblAux_8
        '
        Me._lblAux_8.AutoSize = True
        Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(232, 17)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(22, 13)
        Me._lblAux_8.TabIndex = 31
        Me._lblAux_8.Text = "k1:"
        '
        '_lblAux_9
        '
        Me._lblAux_9.AutoSize = True
        Me._lblAux_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
        Me._lblAux_9.Location = New System.Drawing.Point(545, 17)
        Me._lblAux_9.Name = "_lblAux_9"
        Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_9.Size = New System.Drawing.Size(22, 13)
        Me._lblAux_9.TabIndex = 38
        Me._lblAux_9.Text = "k2:"
        '
        '_lblAux_15
        '
        Me._lblAux_15.AutoSize = True
        Me._lblAux_15.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
        Me._lblAux_15.Location = New System.Drawing.Point(931, 17)
        Me._lblAux_15.Name = "_lblAux_15"
        Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_15.Size = New System.Drawing.Size(31, 13)
        Me._lblAux_15.TabIndex = 44
        Me._lblAux_15.Text = "Dias:"
        '
        '_lblAux_16
        '
        Me._lblAux_16.AutoSize = True
        Me._lblAux_16.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
        Me._lblAux_16.Location = New System.Drawing.Point(3, 294)
        Me._lblAux_16.Name = "_lblAux_16"
        Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_16.Size = New System.Drawing.Size(116, 13)
        Me._lblAux_16.TabIndex = 46
        Me._lblAux_16.Text = "Faturas de energia:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(4, 99)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(217, 13)
        Me._lblAux_3.TabIndex = 24
        Me._lblAux_3.Text = "Ordens de serviço de nível de tensão:"
        '
        'lvwNivelTensao
        '
        Me.lvwNivelTensao.BackColor = System.Drawing.SystemColors.Window
        Me.lvwNivelTensao.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwNivelTensao.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwNivelTensao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwNivelTensao.FullRowSelect = True
        Me.lvwNivelTensao.GridLines = True
        Me.lvwNivelTensao.HideSelection = False
        Me.lvwNivelTensao.Location = New System.Drawing.Point(3, 113)
        Me.lvwNivelTensao.Name = "lvwNivelTensao"
        Me.lvwNivelTensao.Size = New System.Drawing.Size(1008, 128)
        Me.lvwNivelTensao.TabIndex = 66
        Me.lvwNivelTensao.UseCompatibleStateImageBehavior = False
        Me.lvwNivelTensao.View = System.Windows.Forms.View.Details
        '
        'lvwFaturasEnergia
        '
        Me.lvwFaturasEnergia.BackColor = System.Drawing.SystemColors.Window
        Me.lvwFaturasEnergia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwFaturasEnergia.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwFaturasEnergia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwFaturasEnergia.FullRowSelect = True
        Me.lvwFaturasEnergia.GridLines = True
        Me.lvwFaturasEnergia.HideSelection = False
        Me.lvwFaturasEnergia.Location = New System.Drawing.Point(3, 311)
        Me.lvwFaturasEnergia.Name = "lvwFaturasEnergia"
        Me.lvwFaturasEnergia.Size = New System.Drawing.Size(1008, 128)
        Me.lvwFaturasEnergia.TabIndex = 67
        Me.lvwFaturasEnergia.UseCompatibleStateImageBehavior = False
        Me.lvwFaturasEnergia.View = System.Windows.Forms.View.Details
        '
        'frmCalcNivelTensao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1018, 446)
        Me.ControlBox = False
        Me.Controls.Add(Me.lvwFaturasEnergia)
        Me.Controls.Add(Me.cmdAjuda)
        Me.Controls.Add(Me.fmeRessarcimento)
        Me.Controls.Add(Me.cmdAnalizar)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdLocalizar)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me._lblAux_16)
        Me.Controls.Add(Me._lblAux_3)
        Me.Controls.Add(Me.lvwNivelTensao)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1034, 485)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1034, 485)
        Me.Name = "frmCalcNivelTensao"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calculo Ressarcimento Nível de Tensão"
        Me.fmeRessarcimento.ResumeLayout(False)
        Me.fmeRessarcimento.PerformLayout()
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_2.PerformLayout()
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_1.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAuxi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
