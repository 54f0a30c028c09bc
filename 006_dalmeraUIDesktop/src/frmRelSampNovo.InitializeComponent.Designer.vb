Partial Class frmRelSampNovo
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Você pode modificá-lo usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelSampNovo))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSiase = New System.Windows.Forms.Button
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox
        Me.chkTarifaBranca = New System.Windows.Forms.CheckBox
        Me.chkGrupoBx = New System.Windows.Forms.CheckBox
        Me.chkGrupoB = New System.Windows.Forms.CheckBox
        Me.chkMicroGeracao = New System.Windows.Forms.CheckBox
        Me.chkUsina = New System.Windows.Forms.CheckBox
        Me.chkGrupoAConvencional = New System.Windows.Forms.CheckBox
        Me.chkGrupoAHorosazonal = New System.Windows.Forms.CheckBox
        Me.chkGrupoALivre = New System.Windows.Forms.CheckBox
        Me.chkIrrigante = New System.Windows.Forms.CheckBox
        Me.txtArquivoRefaturado = New System.Windows.Forms.TextBox
        Me.txtArquivoRegular = New System.Windows.Forms.TextBox
        Me.cmdPasta = New System.Windows.Forms.Button
        Me.txtDir = New System.Windows.Forms.TextBox
        Me.cmdExporta = New System.Windows.Forms.Button
        Me.cmdImprimir = New System.Windows.Forms.Button
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker
        Me.ProgressBarPre = New System.Windows.Forms.ProgressBar
        Me.ProgressBarArq = New System.Windows.Forms.ProgressBar
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox
        Me.chkReceitakWhBan = New System.Windows.Forms.CheckBox
        Me.chkCasaDecimal = New System.Windows.Forms.CheckBox
        Me.chkExportaDescritivo = New System.Windows.Forms.CheckBox
        Me.cmbCaracter = New System.Windows.Forms.ComboBox
        Me._lblAux_4 = New System.Windows.Forms.Label
        Me.lblInfoArq = New System.Windows.Forms.Label
        Me.lblPercArq = New System.Windows.Forms.Label
        Me.lblInfoPre = New System.Windows.Forms.Label
        Me.lblPercPre = New System.Windows.Forms.Label
        Me._lblAux_0 = New System.Windows.Forms.Label
        Me._lblAux_1 = New System.Windows.Forms.Label
        Me._lblAux_3 = New System.Windows.Forms.Label
        Me._lblAux_2 = New System.Windows.Forms.Label
        Me.lblPerc = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fbdSamp = New System.Windows.Forms.FolderBrowserDialog
        Me.txt_Energ_Inj_Enel = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbl_Perc_Desc_Perda = New System.Windows.Forms.Label
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSiase
        '
        Me.cmdSiase.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSiase.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSiase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSiase.Image = CType(resources.GetObject("cmdSiase.Image"), System.Drawing.Image)
        Me.cmdSiase.Location = New System.Drawing.Point(329, 1)
        Me.cmdSiase.Name = "cmdSiase"
        Me.cmdSiase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSiase.Size = New System.Drawing.Size(73, 57)
        Me.cmdSiase.TabIndex = 37
        Me.cmdSiase.Text = "&SIASE"
        Me.cmdSiase.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSiase.UseVisualStyleBackColor = False
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.chkTarifaBranca)
        Me._fmeAux_0.Controls.Add(Me.chkGrupoBx)
        Me._fmeAux_0.Controls.Add(Me.chkGrupoB)
        Me._fmeAux_0.Controls.Add(Me.chkMicroGeracao)
        Me._fmeAux_0.Controls.Add(Me.chkUsina)
        Me._fmeAux_0.Controls.Add(Me.chkGrupoAConvencional)
        Me._fmeAux_0.Controls.Add(Me.chkGrupoAHorosazonal)
        Me._fmeAux_0.Controls.Add(Me.chkGrupoALivre)
        Me._fmeAux_0.Controls.Add(Me.chkIrrigante)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(487, -1)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(156, 184)
        Me._fmeAux_0.TabIndex = 9
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Filtros"
        '
        'chkTarifaBranca
        '
        Me.chkTarifaBranca.BackColor = System.Drawing.SystemColors.Control
        Me.chkTarifaBranca.Checked = True
        Me.chkTarifaBranca.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTarifaBranca.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTarifaBranca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTarifaBranca.Location = New System.Drawing.Point(5, 151)
        Me.chkTarifaBranca.Name = "chkTarifaBranca"
        Me.chkTarifaBranca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTarifaBranca.Size = New System.Drawing.Size(120, 15)
        Me.chkTarifaBranca.TabIndex = 18
        Me.chkTarifaBranca.Text = "Tarifa Branca"
        Me.chkTarifaBranca.UseVisualStyleBackColor = False
        '
        'chkGrupoBx
        '
        Me.chkGrupoBx.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoBx.Checked = True
        Me.chkGrupoBx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoBx.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoBx.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoBx.Location = New System.Drawing.Point(5, 17)
        Me.chkGrupoBx.Name = "chkGrupoBx"
        Me.chkGrupoBx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoBx.Size = New System.Drawing.Size(140, 15)
        Me.chkGrupoBx.TabIndex = 10
        Me.chkGrupoBx.Text = "Baixa Renda 945"
        Me.chkGrupoBx.UseVisualStyleBackColor = False
        '
        'chkGrupoB
        '
        Me.chkGrupoB.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoB.Checked = True
        Me.chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoB.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoB.Location = New System.Drawing.Point(5, 33)
        Me.chkGrupoB.Name = "chkGrupoB"
        Me.chkGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoB.Size = New System.Drawing.Size(127, 15)
        Me.chkGrupoB.TabIndex = 11
        Me.chkGrupoB.Text = "Grupo B"
        Me.chkGrupoB.UseVisualStyleBackColor = False
        '
        'chkMicroGeracao
        '
        Me.chkMicroGeracao.BackColor = System.Drawing.SystemColors.Control
        Me.chkMicroGeracao.Checked = True
        Me.chkMicroGeracao.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMicroGeracao.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMicroGeracao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMicroGeracao.Location = New System.Drawing.Point(5, 81)
        Me.chkMicroGeracao.Name = "chkMicroGeracao"
        Me.chkMicroGeracao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMicroGeracao.Size = New System.Drawing.Size(126, 19)
        Me.chkMicroGeracao.TabIndex = 14
        Me.chkMicroGeracao.Text = "Micro Geração"
        Me.chkMicroGeracao.UseVisualStyleBackColor = False
        '
        'chkUsina
        '
        Me.chkUsina.BackColor = System.Drawing.SystemColors.Control
        Me.chkUsina.Checked = True
        Me.chkUsina.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUsina.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUsina.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUsina.Location = New System.Drawing.Point(5, 100)
        Me.chkUsina.Name = "chkUsina"
        Me.chkUsina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUsina.Size = New System.Drawing.Size(107, 15)
        Me.chkUsina.TabIndex = 15
        Me.chkUsina.Text = "Usina"
        Me.chkUsina.UseVisualStyleBackColor = False
        '
        'chkGrupoAConvencional
        '
        Me.chkGrupoAConvencional.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoAConvencional.Checked = True
        Me.chkGrupoAConvencional.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoAConvencional.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoAConvencional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoAConvencional.Location = New System.Drawing.Point(5, 49)
        Me.chkGrupoAConvencional.Name = "chkGrupoAConvencional"
        Me.chkGrupoAConvencional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoAConvencional.Size = New System.Drawing.Size(140, 16)
        Me.chkGrupoAConvencional.TabIndex = 12
        Me.chkGrupoAConvencional.Text = "Grupo A - Convencional"
        Me.chkGrupoAConvencional.UseVisualStyleBackColor = False
        '
        'chkGrupoAHorosazonal
        '
        Me.chkGrupoAHorosazonal.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoAHorosazonal.Checked = True
        Me.chkGrupoAHorosazonal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoAHorosazonal.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoAHorosazonal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoAHorosazonal.Location = New System.Drawing.Point(5, 65)
        Me.chkGrupoAHorosazonal.Name = "chkGrupoAHorosazonal"
        Me.chkGrupoAHorosazonal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoAHorosazonal.Size = New System.Drawing.Size(134, 17)
        Me.chkGrupoAHorosazonal.TabIndex = 13
        Me.chkGrupoAHorosazonal.Text = "Grupo A Horo Sazonal"
        Me.chkGrupoAHorosazonal.UseVisualStyleBackColor = False
        '
        'chkGrupoALivre
        '
        Me.chkGrupoALivre.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoALivre.Checked = True
        Me.chkGrupoALivre.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoALivre.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoALivre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoALivre.Location = New System.Drawing.Point(5, 118)
        Me.chkGrupoALivre.Name = "chkGrupoALivre"
        Me.chkGrupoALivre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoALivre.Size = New System.Drawing.Size(146, 16)
        Me.chkGrupoALivre.TabIndex = 16
        Me.chkGrupoALivre.Text = "Consumidor Livre"
        Me.chkGrupoALivre.UseVisualStyleBackColor = False
        '
        'chkIrrigante
        '
        Me.chkIrrigante.BackColor = System.Drawing.SystemColors.Control
        Me.chkIrrigante.Checked = True
        Me.chkIrrigante.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIrrigante.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIrrigante.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIrrigante.Location = New System.Drawing.Point(5, 133)
        Me.chkIrrigante.Name = "chkIrrigante"
        Me.chkIrrigante.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIrrigante.Size = New System.Drawing.Size(119, 16)
        Me.chkIrrigante.TabIndex = 17
        Me.chkIrrigante.Text = "Irrg./Aquic."
        Me.chkIrrigante.UseVisualStyleBackColor = False
        '
        'txtArquivoRefaturado
        '
        Me.txtArquivoRefaturado.AcceptsReturn = True
        Me.txtArquivoRefaturado.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivoRefaturado.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivoRefaturado.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivoRefaturado.Location = New System.Drawing.Point(93, 175)
        Me.txtArquivoRefaturado.MaxLength = 0
        Me.txtArquivoRefaturado.Name = "txtArquivoRefaturado"
        Me.txtArquivoRefaturado.ReadOnly = True
        Me.txtArquivoRefaturado.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivoRefaturado.Size = New System.Drawing.Size(388, 21)
        Me.txtArquivoRefaturado.TabIndex = 8
        Me.txtArquivoRefaturado.TabStop = False
        '
        'txtArquivoRegular
        '
        Me.txtArquivoRegular.AcceptsReturn = True
        Me.txtArquivoRegular.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivoRegular.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivoRegular.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivoRegular.Location = New System.Drawing.Point(62, 141)
        Me.txtArquivoRegular.MaxLength = 0
        Me.txtArquivoRegular.Name = "txtArquivoRegular"
        Me.txtArquivoRegular.ReadOnly = True
        Me.txtArquivoRegular.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivoRegular.Size = New System.Drawing.Size(419, 21)
        Me.txtArquivoRegular.TabIndex = 6
        Me.txtArquivoRegular.TabStop = False
        '
        'cmdPasta
        '
        Me.cmdPasta.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPasta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPasta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPasta.Image = CType(resources.GetObject("cmdPasta.Image"), System.Drawing.Image)
        Me.cmdPasta.Location = New System.Drawing.Point(59, 107)
        Me.cmdPasta.Name = "cmdPasta"
        Me.cmdPasta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPasta.Size = New System.Drawing.Size(28, 25)
        Me.cmdPasta.TabIndex = 3
        Me.cmdPasta.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPasta.UseVisualStyleBackColor = False
        '
        'txtDir
        '
        Me.txtDir.AcceptsReturn = True
        Me.txtDir.BackColor = System.Drawing.SystemColors.Window
        Me.txtDir.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDir.Location = New System.Drawing.Point(93, 107)
        Me.txtDir.MaxLength = 0
        Me.txtDir.Name = "txtDir"
        Me.txtDir.ReadOnly = True
        Me.txtDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDir.Size = New System.Drawing.Size(388, 21)
        Me.txtDir.TabIndex = 4
        Me.txtDir.TabStop = False
        '
        'cmdExporta
        '
        Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExporta.Image = CType(resources.GetObject("cmdExporta.Image"), System.Drawing.Image)
        Me.cmdExporta.Location = New System.Drawing.Point(76, 1)
        Me.cmdExporta.Name = "cmdExporta"
        Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExporta.Size = New System.Drawing.Size(73, 57)
        Me.cmdExporta.TabIndex = 35
        Me.cmdExporta.Text = "&Exporta"
        Me.cmdExporta.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExporta.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.Location = New System.Drawing.Point(3, 1)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
        Me.cmdImprimir.TabIndex = 34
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
        Me.cmdFechar.Location = New System.Drawing.Point(408, 1)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.TabIndex = 36
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(3, 221)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(440, 17)
        Me.ProgressBar.TabIndex = 26
        '
        'dtpMesAno
        '
        Me.dtpMesAno.CustomFormat = "MM/yyyy"
        Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMesAno.Location = New System.Drawing.Point(98, 66)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(77, 21)
        Me.dtpMesAno.TabIndex = 1
        '
        'ProgressBarPre
        '
        Me.ProgressBarPre.Location = New System.Drawing.Point(3, 253)
        Me.ProgressBarPre.Name = "ProgressBarPre"
        Me.ProgressBarPre.Size = New System.Drawing.Size(440, 17)
        Me.ProgressBarPre.TabIndex = 29
        '
        'ProgressBarArq
        '
        Me.ProgressBarArq.Location = New System.Drawing.Point(3, 285)
        Me.ProgressBarArq.Name = "ProgressBarArq"
        Me.ProgressBarArq.Size = New System.Drawing.Size(440, 17)
        Me.ProgressBarArq.TabIndex = 32
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.chkReceitakWhBan)
        Me._fmeAux_1.Controls.Add(Me.chkCasaDecimal)
        Me._fmeAux_1.Controls.Add(Me.chkExportaDescritivo)
        Me._fmeAux_1.Controls.Add(Me.cmbCaracter)
        Me._fmeAux_1.Controls.Add(Me._lblAux_4)
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(487, 197)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(156, 105)
        Me._fmeAux_1.TabIndex = 19
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Exportação"
        '
        'chkReceitakWhBan
        '
        Me.chkReceitakWhBan.BackColor = System.Drawing.SystemColors.Control
        Me.chkReceitakWhBan.Checked = True
        Me.chkReceitakWhBan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkReceitakWhBan.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkReceitakWhBan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReceitakWhBan.Location = New System.Drawing.Point(5, 17)
        Me.chkReceitakWhBan.Name = "chkReceitakWhBan"
        Me.chkReceitakWhBan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkReceitakWhBan.Size = New System.Drawing.Size(148, 17)
        Me.chkReceitakWhBan.TabIndex = 20
        Me.chkReceitakWhBan.TabStop = False
        Me.chkReceitakWhBan.Text = "Exportar Rec. kWh+Ban"
        Me.chkReceitakWhBan.UseVisualStyleBackColor = False
        '
        'chkCasaDecimal
        '
        Me.chkCasaDecimal.BackColor = System.Drawing.SystemColors.Control
        Me.chkCasaDecimal.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCasaDecimal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCasaDecimal.Location = New System.Drawing.Point(5, 40)
        Me.chkCasaDecimal.Name = "chkCasaDecimal"
        Me.chkCasaDecimal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCasaDecimal.Size = New System.Drawing.Size(154, 17)
        Me.chkCasaDecimal.TabIndex = 21
        Me.chkCasaDecimal.TabStop = False
        Me.chkCasaDecimal.Text = "Exportar com casa decimal"
        Me.chkCasaDecimal.UseVisualStyleBackColor = False
        '
        'chkExportaDescritivo
        '
        Me.chkExportaDescritivo.BackColor = System.Drawing.SystemColors.Control
        Me.chkExportaDescritivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkExportaDescritivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExportaDescritivo.Location = New System.Drawing.Point(5, 63)
        Me.chkExportaDescritivo.Name = "chkExportaDescritivo"
        Me.chkExportaDescritivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExportaDescritivo.Size = New System.Drawing.Size(152, 17)
        Me.chkExportaDescritivo.TabIndex = 22
        Me.chkExportaDescritivo.TabStop = False
        Me.chkExportaDescritivo.Text = "Exportar Completo"
        Me.chkExportaDescritivo.UseVisualStyleBackColor = False
        '
        'cmbCaracter
        '
        Me.cmbCaracter.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCaracter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCaracter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCaracter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCaracter.Items.AddRange(New Object() {",", "."})
        Me.cmbCaracter.Location = New System.Drawing.Point(95, 80)
        Me.cmbCaracter.Name = "cmbCaracter"
        Me.cmbCaracter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCaracter.Size = New System.Drawing.Size(34, 21)
        Me.cmbCaracter.TabIndex = 24
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(5, 84)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(92, 13)
        Me._lblAux_4.TabIndex = 23
        Me._lblAux_4.Text = "Caracter Decimal:"
        '
        'lblInfoArq
        '
        Me.lblInfoArq.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfoArq.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfoArq.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoArq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfoArq.Location = New System.Drawing.Point(3, 269)
        Me.lblInfoArq.Name = "lblInfoArq"
        Me.lblInfoArq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoArq.Size = New System.Drawing.Size(478, 17)
        Me.lblInfoArq.TabIndex = 31
        '
        'lblPercArq
        '
        Me.lblPercArq.BackColor = System.Drawing.Color.Transparent
        Me.lblPercArq.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPercArq.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPercArq.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPercArq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPercArq.Location = New System.Drawing.Point(440, 285)
        Me.lblPercArq.Name = "lblPercArq"
        Me.lblPercArq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPercArq.Size = New System.Drawing.Size(41, 17)
        Me.lblPercArq.TabIndex = 33
        Me.lblPercArq.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfoPre
        '
        Me.lblInfoPre.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfoPre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfoPre.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoPre.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfoPre.Location = New System.Drawing.Point(3, 237)
        Me.lblInfoPre.Name = "lblInfoPre"
        Me.lblInfoPre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoPre.Size = New System.Drawing.Size(478, 17)
        Me.lblInfoPre.TabIndex = 28
        '
        'lblPercPre
        '
        Me.lblPercPre.BackColor = System.Drawing.Color.Transparent
        Me.lblPercPre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPercPre.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPercPre.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPercPre.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPercPre.Location = New System.Drawing.Point(440, 253)
        Me.lblPercPre.Name = "lblPercPre"
        Me.lblPercPre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPercPre.Size = New System.Drawing.Size(41, 17)
        Me.lblPercPre.TabIndex = 30
        Me.lblPercPre.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(8, 178)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(84, 13)
        Me._lblAux_0.TabIndex = 7
        Me._lblAux_0.Text = "Refaturamento:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(8, 144)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_1.TabIndex = 5
        Me._lblAux_1.Text = "Regular:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(8, 114)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(38, 13)
        Me._lblAux_3.TabIndex = 2
        Me._lblAux_3.Text = "Pasta:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(39, 68)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(53, 13)
        Me._lblAux_2.TabIndex = 0
        Me._lblAux_2.Text = "Mês/Ano:"
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(440, 221)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(41, 17)
        Me.lblPerc.TabIndex = 27
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(3, 205)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(478, 17)
        Me.lblInfo.TabIndex = 25
        '
        'txt_Energ_Inj_Enel
        '
        Me.txt_Energ_Inj_Enel.Location = New System.Drawing.Point(372, 69)
        Me.txt_Energ_Inj_Enel.Name = "txt_Energ_Inj_Enel"
        Me.txt_Energ_Inj_Enel.Size = New System.Drawing.Size(109, 21)
        Me.txt_Energ_Inj_Enel.TabIndex = 38
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(300, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "En. Inj. Enel"
        '
        'lbl_Perc_Desc_Perda
        '
        Me.lbl_Perc_Desc_Perda.AutoSize = True
        Me.lbl_Perc_Desc_Perda.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Perc_Desc_Perda.Location = New System.Drawing.Point(300, 91)
        Me.lbl_Perc_Desc_Perda.Name = "lbl_Perc_Desc_Perda"
        Me.lbl_Perc_Desc_Perda.Size = New System.Drawing.Size(144, 13)
        Me.lbl_Perc_Desc_Perda.TabIndex = 40
        Me.lbl_Perc_Desc_Perda.Text = "Perc. Perda Não Tecnica:"
        '
        'frmRelSampNovo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(651, 312)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl_Perc_Desc_Perda)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_Energ_Inj_Enel)
        Me.Controls.Add(Me.cmdSiase)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me.txtArquivoRefaturado)
        Me.Controls.Add(Me.txtArquivoRegular)
        Me.Controls.Add(Me.cmdPasta)
        Me.Controls.Add(Me.txtDir)
        Me.Controls.Add(Me.cmdExporta)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.dtpMesAno)
        Me.Controls.Add(Me.ProgressBarPre)
        Me.Controls.Add(Me.ProgressBarArq)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me.lblInfoArq)
        Me.Controls.Add(Me.lblPercArq)
        Me.Controls.Add(Me.lblInfoPre)
        Me.Controls.Add(Me.lblPercPre)
        Me.Controls.Add(Me._lblAux_0)
        Me.Controls.Add(Me._lblAux_1)
        Me.Controls.Add(Me._lblAux_3)
        Me.Controls.Add(Me._lblAux_2)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRelSampNovo"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Samp "
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_1.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
