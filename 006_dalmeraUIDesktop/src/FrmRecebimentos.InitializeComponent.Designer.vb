Partial Class FrmRecebimentos
    Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer"
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmRecebimentos))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.opbgrupoB = New System.Windows.Forms.RadioButton
        Me.opbgrupoA = New System.Windows.Forms.RadioButton
        Me.opbGrupoAB = New System.Windows.Forms.RadioButton
        Me.chkSomenteMiicrogeradoras = New System.Windows.Forms.CheckBox
        Me.cmdImprimir = New System.Windows.Forms.Button
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.chkReserva = New System.Windows.Forms.CheckBox
        Me.dtpIni = New System.Windows.Forms.DateTimePicker
        Me.cmbOpcao = New System.Windows.Forms.ComboBox
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.dtpFim = New System.Windows.Forms.DateTimePicker
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblPerc = New System.Windows.Forms.Label
        Me._lblAux_2 = New System.Windows.Forms.Label
        Me._lblAux_1 = New System.Windows.Forms.Label
        Me._lblAux_0 = New System.Windows.Forms.Label
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.opbSomenteMGSefaz = New System.Windows.Forms.RadioButton
        Me.opbSomenteMGNaoSefaz = New System.Windows.Forms.RadioButton
        Me.cmdAjuste = New System.Windows.Forms.Button
        Me.cmbbancos = New System.Windows.Forms.ComboBox
        Me.chkPlanilha = New System.Windows.Forms.CheckBox
        Me.txtArquivo = New System.Windows.Forms.TextBox
        Me.cmdArquivo = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog
        Me.fbdTsee = New System.Windows.Forms.FolderBrowserDialog
        Me.chkcontabilidade = New System.Windows.Forms.CheckBox
        Me.chk_exportacaoDiversos = New System.Windows.Forms.CheckBox
        Me.Frame1.SuspendLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.opbgrupoB)
        Me.Frame1.Controls.Add(Me.opbgrupoA)
        Me.Frame1.Controls.Add(Me.opbGrupoAB)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 52)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(207, 45)
        Me.Frame1.TabIndex = 17
        Me.Frame1.TabStop = False
        '
        'opbgrupoB
        '
        Me.opbgrupoB.AutoSize = True
        Me.opbgrupoB.Location = New System.Drawing.Point(145, 20)
        Me.opbgrupoB.Name = "opbgrupoB"
        Me.opbgrupoB.Size = New System.Drawing.Size(63, 17)
        Me.opbgrupoB.TabIndex = 2
        Me.opbgrupoB.TabStop = True
        Me.opbgrupoB.Text = "Grupo B"
        Me.opbgrupoB.UseVisualStyleBackColor = True
        '
        'opbgrupoA
        '
        Me.opbgrupoA.AutoSize = True
        Me.opbgrupoA.Location = New System.Drawing.Point(80, 20)
        Me.opbgrupoA.Name = "opbgrupoA"
        Me.opbgrupoA.Size = New System.Drawing.Size(64, 17)
        Me.opbgrupoA.TabIndex = 1
        Me.opbgrupoA.TabStop = True
        Me.opbgrupoA.Text = "Grupo A"
        Me.opbgrupoA.UseVisualStyleBackColor = True
        '
        'opbGrupoAB
        '
        Me.opbGrupoAB.AutoSize = True
        Me.opbGrupoAB.Checked = True
        Me.opbGrupoAB.Location = New System.Drawing.Point(4, 20)
        Me.opbGrupoAB.Name = "opbGrupoAB"
        Me.opbGrupoAB.Size = New System.Drawing.Size(74, 17)
        Me.opbGrupoAB.TabIndex = 0
        Me.opbGrupoAB.TabStop = True
        Me.opbGrupoAB.Text = "Grupo A/B"
        Me.opbGrupoAB.UseVisualStyleBackColor = True
        '
        'chkSomenteMiicrogeradoras
        '
        Me.chkSomenteMiicrogeradoras.BackColor = System.Drawing.SystemColors.Control
        Me.chkSomenteMiicrogeradoras.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSomenteMiicrogeradoras.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSomenteMiicrogeradoras.Location = New System.Drawing.Point(225, 57)
        Me.chkSomenteMiicrogeradoras.Name = "chkSomenteMiicrogeradoras"
        Me.chkSomenteMiicrogeradoras.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSomenteMiicrogeradoras.Size = New System.Drawing.Size(149, 20)
        Me.chkSomenteMiicrogeradoras.TabIndex = 14
        Me.chkSomenteMiicrogeradoras.TabStop = False
        Me.chkSomenteMiicrogeradoras.Text = "Somente Micro Geradoras"
        Me.chkSomenteMiicrogeradoras.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.Location = New System.Drawing.Point(499, 0)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
        Me.cmdImprimir.TabIndex = 7
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.Location = New System.Drawing.Point(572, 0)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.TabIndex = 8
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'chkReserva
        '
        Me.chkReserva.BackColor = System.Drawing.SystemColors.Control
        Me.chkReserva.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkReserva.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReserva.Location = New System.Drawing.Point(225, 81)
        Me.chkReserva.Name = "chkReserva"
        Me.chkReserva.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkReserva.Size = New System.Drawing.Size(126, 16)
        Me.chkReserva.TabIndex = 6
        Me.chkReserva.TabStop = False
        Me.chkReserva.Text = "Enviado p/ Reserva"
        Me.chkReserva.UseVisualStyleBackColor = False
        '
        'dtpIni
        '
        Me.dtpIni.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpIni.Location = New System.Drawing.Point(75, 5)
        Me.dtpIni.Name = "dtpIni"
        Me.dtpIni.Size = New System.Drawing.Size(89, 21)
        Me.dtpIni.TabIndex = 1
        '
        'cmbOpcao
        '
        Me.cmbOpcao.BackColor = System.Drawing.SystemColors.Window
        Me.cmbOpcao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbOpcao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpcao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbOpcao.Items.AddRange(New Object() {"Total Geral", "Resumo Diário", "Total Geral Por Bancos"})
        Me.cmbOpcao.Location = New System.Drawing.Point(75, 30)
        Me.cmbOpcao.Name = "cmbOpcao"
        Me.cmbOpcao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbOpcao.Size = New System.Drawing.Size(205, 21)
        Me.cmbOpcao.TabIndex = 5
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(8, 147)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(596, 17)
        Me.ProgressBar.TabIndex = 9
        '
        'dtpFim
        '
        Me.dtpFim.CustomFormat = "dd/MM/yyyy"
        Me.dtpFim.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFim.Location = New System.Drawing.Point(192, 5)
        Me.dtpFim.Name = "dtpFim"
        Me.dtpFim.Size = New System.Drawing.Size(89, 21)
        Me.dtpFim.TabIndex = 3
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(8, 127)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(637, 17)
        Me.lblInfo.TabIndex = 16
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(602, 147)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 15
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(9, 34)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(54, 13)
        Me._lblAux_2.TabIndex = 4
        Me._lblAux_2.Text = "Relatório:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(167, 9)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(29, 13)
        Me._lblAux_1.TabIndex = 2
        Me._lblAux_1.Text = " até "
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(7, 9)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(62, 13)
        Me._lblAux_0.TabIndex = 0
        Me._lblAux_0.Text = "Período de:"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(287, 12)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(54, 17)
        Me.RadioButton1.TabIndex = 18
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Todas"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'opbSomenteMGSefaz
        '
        Me.opbSomenteMGSefaz.AutoSize = True
        Me.opbSomenteMGSefaz.Location = New System.Drawing.Point(364, 12)
        Me.opbSomenteMGSefaz.Name = "opbSomenteMGSefaz"
        Me.opbSomenteMGSefaz.Size = New System.Drawing.Size(52, 17)
        Me.opbSomenteMGSefaz.TabIndex = 19
        Me.opbSomenteMGSefaz.Text = "Sefaz"
        Me.opbSomenteMGSefaz.UseVisualStyleBackColor = True
        '
        'opbSomenteMGNaoSefaz
        '
        Me.opbSomenteMGNaoSefaz.AutoSize = True
        Me.opbSomenteMGNaoSefaz.Location = New System.Drawing.Point(435, 12)
        Me.opbSomenteMGNaoSefaz.Name = "opbSomenteMGNaoSefaz"
        Me.opbSomenteMGNaoSefaz.Size = New System.Drawing.Size(58, 17)
        Me.opbSomenteMGNaoSefaz.TabIndex = 20
        Me.opbSomenteMGNaoSefaz.Text = "Normal"
        Me.opbSomenteMGNaoSefaz.UseVisualStyleBackColor = True
        '
        'cmdAjuste
        '
        Me.cmdAjuste.Location = New System.Drawing.Point(593, 69)
        Me.cmdAjuste.Name = "cmdAjuste"
        Me.cmdAjuste.Size = New System.Drawing.Size(48, 21)
        Me.cmdAjuste.TabIndex = 21
        Me.cmdAjuste.Text = "Ajustar diferença"
        Me.cmdAjuste.UseVisualStyleBackColor = True
        Me.cmdAjuste.Visible = False
        '
        'cmbbancos
        '
        Me.cmbbancos.BackColor = System.Drawing.SystemColors.Window
        Me.cmbbancos.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbbancos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbbancos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbbancos.Location = New System.Drawing.Point(287, 30)
        Me.cmbbancos.Name = "cmbbancos"
        Me.cmbbancos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbbancos.Size = New System.Drawing.Size(205, 21)
        Me.cmbbancos.TabIndex = 22
        '
        'chkPlanilha
        '
        Me.chkPlanilha.AutoSize = True
        Me.chkPlanilha.Location = New System.Drawing.Point(346, 81)
        Me.chkPlanilha.Name = "chkPlanilha"
        Me.chkPlanilha.Size = New System.Drawing.Size(147, 17)
        Me.chkPlanilha.TabIndex = 23
        Me.chkPlanilha.Text = "Imprimir somente planilha"
        Me.chkPlanilha.UseVisualStyleBackColor = True
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(75, 103)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(570, 21)
        Me.txtArquivo.TabIndex = 26
        Me.txtArquivo.TabStop = False
        '
        'cmdArquivo
        '
        Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
        Me.cmdArquivo.Location = New System.Drawing.Point(47, 99)
        Me.cmdArquivo.Name = "cmdArquivo"
        Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
        Me.cmdArquivo.TabIndex = 25
        Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdArquivo.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(4, 106)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Arquivo:"
        '
        'chkcontabilidade
        '
        Me.chkcontabilidade.AutoSize = True
        Me.chkcontabilidade.Location = New System.Drawing.Point(380, 59)
        Me.chkcontabilidade.Name = "chkcontabilidade"
        Me.chkcontabilidade.Size = New System.Drawing.Size(132, 17)
        Me.chkcontabilidade.TabIndex = 27
        Me.chkcontabilidade.Text = "Imprimir Contabilidade"
        Me.chkcontabilidade.UseVisualStyleBackColor = True
        '
        'chk_exportacaoDiversos
        '
        Me.chk_exportacaoDiversos.BackColor = System.Drawing.SystemColors.Control
        Me.chk_exportacaoDiversos.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_exportacaoDiversos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_exportacaoDiversos.Location = New System.Drawing.Point(499, 81)
        Me.chk_exportacaoDiversos.Name = "chk_exportacaoDiversos"
        Me.chk_exportacaoDiversos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_exportacaoDiversos.Size = New System.Drawing.Size(125, 19)
        Me.chk_exportacaoDiversos.TabIndex = 84
        Me.chk_exportacaoDiversos.Text = "Exportação Diversos"
        Me.chk_exportacaoDiversos.UseVisualStyleBackColor = False
        Me.chk_exportacaoDiversos.Visible = False
        '
        'FrmRecebimentos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(653, 179)
        Me.ControlBox = False
        Me.Controls.Add(Me.chk_exportacaoDiversos)
        Me.Controls.Add(Me.chkcontabilidade)
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me.cmdArquivo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkPlanilha)
        Me.Controls.Add(Me.cmbbancos)
        Me.Controls.Add(Me.cmdAjuste)
        Me.Controls.Add(Me.opbSomenteMGNaoSefaz)
        Me.Controls.Add(Me.opbSomenteMGSefaz)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.chkSomenteMiicrogeradoras)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.chkReserva)
        Me.Controls.Add(Me.dtpIni)
        Me.Controls.Add(Me.cmbOpcao)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.dtpFim)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me._lblAux_2)
        Me.Controls.Add(Me._lblAux_1)
        Me.Controls.Add(Me._lblAux_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(136, 351)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(669, 250)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(669, 181)
        Me.Name = "FrmRecebimentos"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Recebimentos no Período (Cart 9.8)"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmbbancos As System.Windows.Forms.ComboBox
    Public WithEvents txtArquivo As System.Windows.Forms.TextBox
    Public WithEvents cmdArquivo As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents dialArqOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents chk_exportacaoDiversos As System.Windows.Forms.CheckBox
#End Region
End Class
