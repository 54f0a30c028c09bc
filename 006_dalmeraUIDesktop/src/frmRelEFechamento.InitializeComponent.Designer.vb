Partial Class frmRelEFechamento
    Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelEFechamento))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._fmeAux_11 = New System.Windows.Forms.GroupBox
        Me.chkOficial = New System.Windows.Forms.CheckBox
        Me.chkFatComplementar = New System.Windows.Forms.CheckBox
        Me._fmeAux_4 = New System.Windows.Forms.GroupBox
        Me.chktodas = New System.Windows.Forms.CheckBox
        Me.cmdCarregaLeitura = New System.Windows.Forms.Button
        Me.lsvDtLeit = New System.Windows.Forms.ListView
        Me.fmeAuxRegiao = New System.Windows.Forms.GroupBox
        Me.opbRegiaoRural = New System.Windows.Forms.RadioButton
        Me.opbRegiaoUrbano = New System.Windows.Forms.RadioButton
        Me.opbRegiaoTodas = New System.Windows.Forms.RadioButton
        Me.fmeAuxMg = New System.Windows.Forms.GroupBox
        Me.opbSomenteMGNaoSefaz = New System.Windows.Forms.RadioButton
        Me.opbSomenteMGSefaz = New System.Windows.Forms.RadioButton
        Me.opbSomenteMGTodas = New System.Windows.Forms.RadioButton
        Me.chkSomenteMiicrogeradoras = New System.Windows.Forms.CheckBox
        Me._fmeAux_10 = New System.Windows.Forms.GroupBox
        Me.lsvRotas = New System.Windows.Forms.ListView
        Me.chkPreviaFat = New System.Windows.Forms.CheckBox
        Me.cmdExporta = New System.Windows.Forms.Button
        Me.cmdImprimir = New System.Windows.Forms.Button
        Me.cmdFechar = New System.Windows.Forms.Button
        Me._fmeAux_9 = New System.Windows.Forms.GroupBox
        Me.chktodos = New System.Windows.Forms.CheckBox
        Me.lvsCidades = New System.Windows.Forms.ListView
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox
        Me.MSFGridTarifa = New AxMSFlexGridLib.AxMSFlexGrid
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog
        Me._fmeAux_3 = New System.Windows.Forms.GroupBox
        Me.MSFGridRes = New AxMSFlexGridLib.AxMSFlexGrid
        Me._fmeAux_6 = New System.Windows.Forms.GroupBox
        Me.chkTrans = New System.Windows.Forms.CheckBox
        Me.cmbSocios = New System.Windows.Forms.ComboBox
        Me._fmeAux_7 = New System.Windows.Forms.GroupBox
        Me.chkRen863_2019 = New System.Windows.Forms.CheckBox
        Me.cmbMesIni = New System.Windows.Forms.ComboBox
        Me.cmbMesFim = New System.Windows.Forms.ComboBox
        Me.txtAno = New System.Windows.Forms.TextBox
        Me._lblAux_6 = New System.Windows.Forms.Label
        Me._lblAux_8 = New System.Windows.Forms.Label
        Me._lblAux_5 = New System.Windows.Forms.Label
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox
        Me.chkGrupoA = New System.Windows.Forms.CheckBox
        Me.chkGrupoB = New System.Windows.Forms.CheckBox
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox
        Me.cmbRotaIni = New System.Windows.Forms.ComboBox
        Me.cmbRotaFim = New System.Windows.Forms.ComboBox
        Me._lblGenerico_11 = New System.Windows.Forms.Label
        Me._lblGenerico_12 = New System.Windows.Forms.Label
        Me._fmeAux_8 = New System.Windows.Forms.GroupBox
        Me.cmbModelo = New System.Windows.Forms.ComboBox
        Me._fmeAux_5 = New System.Windows.Forms.GroupBox
        Me.cmdPasta = New System.Windows.Forms.Button
        Me.txtArq = New System.Windows.Forms.TextBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblPerc = New System.Windows.Forms.Label
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblGenerico = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._fmeAux_11.SuspendLayout()
        Me._fmeAux_4.SuspendLayout()
        Me.fmeAuxRegiao.SuspendLayout()
        Me.fmeAuxMg.SuspendLayout()
        Me._fmeAux_10.SuspendLayout()
        Me._fmeAux_9.SuspendLayout()
        Me._fmeAux_2.SuspendLayout()
        CType(Me.MSFGridTarifa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fmeAux_3.SuspendLayout()
        CType(Me.MSFGridRes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fmeAux_6.SuspendLayout()
        Me._fmeAux_7.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        Me._fmeAux_8.SuspendLayout()
        Me._fmeAux_5.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGenerico, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_fmeAux_11
        '
        Me._fmeAux_11.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_11.Controls.Add(Me.chkOficial)
        Me._fmeAux_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_11, CType(11, Short))
        Me._fmeAux_11.Location = New System.Drawing.Point(3, 0)
        Me._fmeAux_11.Name = "_fmeAux_11"
        Me._fmeAux_11.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_11.Size = New System.Drawing.Size(389, 41)
        Me._fmeAux_11.TabIndex = 52
        Me._fmeAux_11.TabStop = False
        '
        'chkOficial
        '
        Me.chkOficial.BackColor = System.Drawing.SystemColors.Control
        Me.chkOficial.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOficial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOficial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOficial.Location = New System.Drawing.Point(158, 15)
        Me.chkOficial.Name = "chkOficial"
        Me.chkOficial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOficial.Size = New System.Drawing.Size(95, 16)
        Me.chkOficial.TabIndex = 53
        Me.chkOficial.TabStop = False
        Me.chkOficial.Text = "Oficializar"
        Me.chkOficial.UseVisualStyleBackColor = False
        '
        'chkFatComplementar
        '
        Me.chkFatComplementar.BackColor = System.Drawing.SystemColors.Control
        Me.chkFatComplementar.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFatComplementar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFatComplementar.Location = New System.Drawing.Point(5, 454)
        Me.chkFatComplementar.Name = "chkFatComplementar"
        Me.chkFatComplementar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFatComplementar.Size = New System.Drawing.Size(144, 19)
        Me.chkFatComplementar.TabIndex = 29
        Me.chkFatComplementar.Text = "Fat.Complementar"
        Me.chkFatComplementar.UseVisualStyleBackColor = False
        '
        '_fmeAux_4
        '
        Me._fmeAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_4.Controls.Add(Me.chktodas)
        Me._fmeAux_4.Controls.Add(Me.cmdCarregaLeitura)
        Me._fmeAux_4.Controls.Add(Me.lsvDtLeit)
        Me._fmeAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_4, CType(4, Short))
        Me._fmeAux_4.Location = New System.Drawing.Point(564, 0)
        Me._fmeAux_4.Name = "_fmeAux_4"
        Me._fmeAux_4.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_4.Size = New System.Drawing.Size(148, 448)
        Me._fmeAux_4.TabIndex = 48
        Me._fmeAux_4.TabStop = False
        Me._fmeAux_4.Text = "Leituras"
        '
        'chktodas
        '
        Me.chktodas.AutoSize = True
        Me.chktodas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chktodas.Location = New System.Drawing.Point(5, 45)
        Me.chktodas.Name = "chktodas"
        Me.chktodas.Size = New System.Drawing.Size(60, 17)
        Me.chktodas.TabIndex = 51
        Me.chktodas.Text = "Todas"
        Me.chktodas.UseVisualStyleBackColor = True
        '
        'cmdCarregaLeitura
        '
        Me.cmdCarregaLeitura.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCarregaLeitura.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCarregaLeitura.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCarregaLeitura.Location = New System.Drawing.Point(5, 15)
        Me.cmdCarregaLeitura.Name = "cmdCarregaLeitura"
        Me.cmdCarregaLeitura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCarregaLeitura.Size = New System.Drawing.Size(133, 26)
        Me.cmdCarregaLeitura.TabIndex = 50
        Me.cmdCarregaLeitura.Text = "Carrega Dt. Leit."
        Me.cmdCarregaLeitura.UseVisualStyleBackColor = False
        '
        'lsvDtLeit
        '
        Me.lsvDtLeit.BackColor = System.Drawing.SystemColors.Window
        Me.lsvDtLeit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lsvDtLeit.CheckBoxes = True
        Me.lsvDtLeit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsvDtLeit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsvDtLeit.FullRowSelect = True
        Me.lsvDtLeit.HideSelection = False
        Me.lsvDtLeit.LabelWrap = False
        Me.lsvDtLeit.Location = New System.Drawing.Point(4, 67)
        Me.lsvDtLeit.Name = "lsvDtLeit"
        Me.lsvDtLeit.Size = New System.Drawing.Size(138, 373)
        Me.lsvDtLeit.TabIndex = 49
        Me.lsvDtLeit.UseCompatibleStateImageBehavior = False
        Me.lsvDtLeit.View = System.Windows.Forms.View.Details
        '
        'fmeAuxRegiao
        '
        Me.fmeAuxRegiao.BackColor = System.Drawing.SystemColors.Control
        Me.fmeAuxRegiao.Controls.Add(Me.opbRegiaoRural)
        Me.fmeAuxRegiao.Controls.Add(Me.opbRegiaoUrbano)
        Me.fmeAuxRegiao.Controls.Add(Me.opbRegiaoTodas)
        Me.fmeAuxRegiao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAuxRegiao.Location = New System.Drawing.Point(305, 410)
        Me.fmeAuxRegiao.Name = "fmeAuxRegiao"
        Me.fmeAuxRegiao.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeAuxRegiao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeAuxRegiao.Size = New System.Drawing.Size(82, 71)
        Me.fmeAuxRegiao.TabIndex = 44
        Me.fmeAuxRegiao.TabStop = False
        '
        'opbRegiaoRural
        '
        Me.opbRegiaoRural.BackColor = System.Drawing.SystemColors.Control
        Me.opbRegiaoRural.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbRegiaoRural.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbRegiaoRural.Location = New System.Drawing.Point(4, 49)
        Me.opbRegiaoRural.Name = "opbRegiaoRural"
        Me.opbRegiaoRural.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbRegiaoRural.Size = New System.Drawing.Size(59, 19)
        Me.opbRegiaoRural.TabIndex = 47
        Me.opbRegiaoRural.Text = "Rural"
        Me.opbRegiaoRural.UseVisualStyleBackColor = False
        '
        'opbRegiaoUrbano
        '
        Me.opbRegiaoUrbano.BackColor = System.Drawing.SystemColors.Control
        Me.opbRegiaoUrbano.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbRegiaoUrbano.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbRegiaoUrbano.Location = New System.Drawing.Point(4, 30)
        Me.opbRegiaoUrbano.Name = "opbRegiaoUrbano"
        Me.opbRegiaoUrbano.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbRegiaoUrbano.Size = New System.Drawing.Size(65, 17)
        Me.opbRegiaoUrbano.TabIndex = 46
        Me.opbRegiaoUrbano.Text = "Urbano"
        Me.opbRegiaoUrbano.UseVisualStyleBackColor = False
        '
        'opbRegiaoTodas
        '
        Me.opbRegiaoTodas.BackColor = System.Drawing.SystemColors.Control
        Me.opbRegiaoTodas.Checked = True
        Me.opbRegiaoTodas.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbRegiaoTodas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbRegiaoTodas.Location = New System.Drawing.Point(4, 12)
        Me.opbRegiaoTodas.Name = "opbRegiaoTodas"
        Me.opbRegiaoTodas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbRegiaoTodas.Size = New System.Drawing.Size(59, 16)
        Me.opbRegiaoTodas.TabIndex = 45
        Me.opbRegiaoTodas.TabStop = True
        Me.opbRegiaoTodas.Text = "Todas"
        Me.opbRegiaoTodas.UseVisualStyleBackColor = False
        '
        'fmeAuxMg
        '
        Me.fmeAuxMg.BackColor = System.Drawing.SystemColors.Control
        Me.fmeAuxMg.Controls.Add(Me.opbSomenteMGNaoSefaz)
        Me.fmeAuxMg.Controls.Add(Me.opbSomenteMGSefaz)
        Me.fmeAuxMg.Controls.Add(Me.opbSomenteMGTodas)
        Me.fmeAuxMg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAuxMg.Location = New System.Drawing.Point(225, 410)
        Me.fmeAuxMg.Name = "fmeAuxMg"
        Me.fmeAuxMg.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeAuxMg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeAuxMg.Size = New System.Drawing.Size(74, 71)
        Me.fmeAuxMg.TabIndex = 40
        Me.fmeAuxMg.TabStop = False
        '
        'opbSomenteMGNaoSefaz
        '
        Me.opbSomenteMGNaoSefaz.BackColor = System.Drawing.SystemColors.Control
        Me.opbSomenteMGNaoSefaz.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbSomenteMGNaoSefaz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbSomenteMGNaoSefaz.Location = New System.Drawing.Point(6, 50)
        Me.opbSomenteMGNaoSefaz.Name = "opbSomenteMGNaoSefaz"
        Me.opbSomenteMGNaoSefaz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbSomenteMGNaoSefaz.Size = New System.Drawing.Size(59, 16)
        Me.opbSomenteMGNaoSefaz.TabIndex = 43
        Me.opbSomenteMGNaoSefaz.Text = "Normal"
        Me.opbSomenteMGNaoSefaz.UseVisualStyleBackColor = False
        '
        'opbSomenteMGSefaz
        '
        Me.opbSomenteMGSefaz.BackColor = System.Drawing.SystemColors.Control
        Me.opbSomenteMGSefaz.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbSomenteMGSefaz.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbSomenteMGSefaz.Location = New System.Drawing.Point(6, 29)
        Me.opbSomenteMGSefaz.Name = "opbSomenteMGSefaz"
        Me.opbSomenteMGSefaz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbSomenteMGSefaz.Size = New System.Drawing.Size(59, 19)
        Me.opbSomenteMGSefaz.TabIndex = 42
        Me.opbSomenteMGSefaz.Text = "Sefaz"
        Me.opbSomenteMGSefaz.UseVisualStyleBackColor = False
        '
        'opbSomenteMGTodas
        '
        Me.opbSomenteMGTodas.BackColor = System.Drawing.SystemColors.Control
        Me.opbSomenteMGTodas.Checked = True
        Me.opbSomenteMGTodas.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbSomenteMGTodas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbSomenteMGTodas.Location = New System.Drawing.Point(6, 12)
        Me.opbSomenteMGTodas.Name = "opbSomenteMGTodas"
        Me.opbSomenteMGTodas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbSomenteMGTodas.Size = New System.Drawing.Size(59, 16)
        Me.opbSomenteMGTodas.TabIndex = 41
        Me.opbSomenteMGTodas.TabStop = True
        Me.opbSomenteMGTodas.Text = "Todas"
        Me.opbSomenteMGTodas.UseVisualStyleBackColor = False
        '
        'chkSomenteMiicrogeradoras
        '
        Me.chkSomenteMiicrogeradoras.BackColor = System.Drawing.SystemColors.Control
        Me.chkSomenteMiicrogeradoras.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSomenteMiicrogeradoras.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSomenteMiicrogeradoras.Location = New System.Drawing.Point(5, 433)
        Me.chkSomenteMiicrogeradoras.Name = "chkSomenteMiicrogeradoras"
        Me.chkSomenteMiicrogeradoras.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSomenteMiicrogeradoras.Size = New System.Drawing.Size(144, 22)
        Me.chkSomenteMiicrogeradoras.TabIndex = 28
        Me.chkSomenteMiicrogeradoras.TabStop = False
        Me.chkSomenteMiicrogeradoras.Text = "Somente Micro Ger."
        Me.chkSomenteMiicrogeradoras.UseVisualStyleBackColor = False
        '
        '_fmeAux_10
        '
        Me._fmeAux_10.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_10.Controls.Add(Me.lsvRotas)
        Me._fmeAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_10, CType(10, Short))
        Me._fmeAux_10.Location = New System.Drawing.Point(303, 144)
        Me._fmeAux_10.Name = "_fmeAux_10"
        Me._fmeAux_10.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_10.Size = New System.Drawing.Size(88, 219)
        Me._fmeAux_10.TabIndex = 18
        Me._fmeAux_10.TabStop = False
        Me._fmeAux_10.Text = "Prefixo Rota"
        '
        'lsvRotas
        '
        Me.lsvRotas.BackColor = System.Drawing.SystemColors.Window
        Me.lsvRotas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lsvRotas.CheckBoxes = True
        Me.lsvRotas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsvRotas.HideSelection = False
        Me.lsvRotas.LabelEdit = True
        Me.lsvRotas.Location = New System.Drawing.Point(2, 27)
        Me.lsvRotas.Name = "lsvRotas"
        Me.lsvRotas.Size = New System.Drawing.Size(83, 181)
        Me.lsvRotas.TabIndex = 19
        Me.lsvRotas.UseCompatibleStateImageBehavior = False
        Me.lsvRotas.View = System.Windows.Forms.View.Details
        '
        'chkPreviaFat
        '
        Me.chkPreviaFat.BackColor = System.Drawing.SystemColors.Control
        Me.chkPreviaFat.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPreviaFat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPreviaFat.Location = New System.Drawing.Point(5, 412)
        Me.chkPreviaFat.Name = "chkPreviaFat"
        Me.chkPreviaFat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPreviaFat.Size = New System.Drawing.Size(144, 28)
        Me.chkPreviaFat.TabIndex = 27
        Me.chkPreviaFat.TabStop = False
        Me.chkPreviaFat.Text = "Prévia do faturamento"
        Me.chkPreviaFat.UseVisualStyleBackColor = False
        '
        'cmdExporta
        '
        Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExporta.Enabled = False
        Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExporta.Location = New System.Drawing.Point(486, 456)
        Me.cmdExporta.Name = "cmdExporta"
        Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExporta.Size = New System.Drawing.Size(73, 25)
        Me.cmdExporta.TabIndex = 34
        Me.cmdExporta.Text = "&Exportar"
        Me.cmdExporta.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(559, 456)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
        Me.cmdImprimir.TabIndex = 35
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(632, 456)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 36
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        '_fmeAux_9
        '
        Me._fmeAux_9.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_9.Controls.Add(Me.chktodos)
        Me._fmeAux_9.Controls.Add(Me.lvsCidades)
        Me._fmeAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_9, CType(9, Short))
        Me._fmeAux_9.Location = New System.Drawing.Point(3, 234)
        Me._fmeAux_9.Name = "_fmeAux_9"
        Me._fmeAux_9.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_9.Size = New System.Drawing.Size(296, 127)
        Me._fmeAux_9.TabIndex = 22
        Me._fmeAux_9.TabStop = False
        Me._fmeAux_9.Text = "Lista de Municípios"
        '
        'chktodos
        '
        Me.chktodos.AutoSize = True
        Me.chktodos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chktodos.Location = New System.Drawing.Point(13, 17)
        Me.chktodos.Name = "chktodos"
        Me.chktodos.Size = New System.Drawing.Size(60, 17)
        Me.chktodos.TabIndex = 24
        Me.chktodos.Text = "Todos"
        Me.chktodos.UseVisualStyleBackColor = True
        '
        'lvsCidades
        '
        Me.lvsCidades.BackColor = System.Drawing.SystemColors.Window
        Me.lvsCidades.CheckBoxes = True
        Me.lvsCidades.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvsCidades.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvsCidades.FullRowSelect = True
        Me.lvsCidades.GridLines = True
        Me.lvsCidades.HideSelection = False
        Me.lvsCidades.LabelWrap = False
        Me.lvsCidades.Location = New System.Drawing.Point(8, 37)
        Me.lvsCidades.Name = "lvsCidades"
        Me.lvsCidades.Size = New System.Drawing.Size(278, 81)
        Me.lvsCidades.TabIndex = 23
        Me.lvsCidades.UseCompatibleStateImageBehavior = False
        Me.lvsCidades.View = System.Windows.Forms.View.Details
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.MSFGridTarifa)
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(398, 0)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(161, 138)
        Me._fmeAux_2.TabIndex = 30
        Me._fmeAux_2.TabStop = False
        Me._fmeAux_2.Text = "Faixas Baixa Renda"
        '
        'MSFGridTarifa
        '
        Me.MSFGridTarifa.Location = New System.Drawing.Point(8, 22)
        Me.MSFGridTarifa.Name = "MSFGridTarifa"
        Me.MSFGridTarifa.OcxState = CType(resources.GetObject("MSFGridTarifa.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MSFGridTarifa.Size = New System.Drawing.Size(146, 105)
        Me.MSFGridTarifa.TabIndex = 31
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(3, 506)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(669, 17)
        Me.ProgressBar.TabIndex = 38
        '
        '_fmeAux_3
        '
        Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_3.Controls.Add(Me.MSFGridRes)
        Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
        Me._fmeAux_3.Location = New System.Drawing.Point(397, 144)
        Me._fmeAux_3.Name = "_fmeAux_3"
        Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_3.Size = New System.Drawing.Size(161, 216)
        Me._fmeAux_3.TabIndex = 32
        Me._fmeAux_3.TabStop = False
        Me._fmeAux_3.Text = "Faixas Residencial"
        '
        'MSFGridRes
        '
        Me.MSFGridRes.Location = New System.Drawing.Point(9, 27)
        Me.MSFGridRes.Name = "MSFGridRes"
        Me.MSFGridRes.OcxState = CType(resources.GetObject("MSFGridRes.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MSFGridRes.Size = New System.Drawing.Size(146, 183)
        Me.MSFGridRes.TabIndex = 33
        '
        '_fmeAux_6
        '
        Me._fmeAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_6.Controls.Add(Me.chkTrans)
        Me._fmeAux_6.Controls.Add(Me.cmbSocios)
        Me._fmeAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_6, CType(6, Short))
        Me._fmeAux_6.Location = New System.Drawing.Point(2, 41)
        Me._fmeAux_6.Name = "_fmeAux_6"
        Me._fmeAux_6.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_6.Size = New System.Drawing.Size(390, 46)
        Me._fmeAux_6.TabIndex = 0
        Me._fmeAux_6.TabStop = False
        '
        'chkTrans
        '
        Me.chkTrans.BackColor = System.Drawing.SystemColors.Control
        Me.chkTrans.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTrans.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTrans.Location = New System.Drawing.Point(7, 16)
        Me.chkTrans.Name = "chkTrans"
        Me.chkTrans.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTrans.Size = New System.Drawing.Size(181, 17)
        Me.chkTrans.TabIndex = 1
        Me.chkTrans.TabStop = False
        Me.chkTrans.Text = "Notas fiscais em faturamento"
        Me.chkTrans.UseVisualStyleBackColor = False
        '
        'cmbSocios
        '
        Me.cmbSocios.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSocios.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSocios.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSocios.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSocios.Items.AddRange(New Object() {"Todos", "Sócios", "Não Sócios"})
        Me.cmbSocios.Location = New System.Drawing.Point(194, 14)
        Me.cmbSocios.Name = "cmbSocios"
        Me.cmbSocios.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSocios.Size = New System.Drawing.Size(182, 21)
        Me.cmbSocios.TabIndex = 2
        Me.cmbSocios.TabStop = False
        '
        '_fmeAux_7
        '
        Me._fmeAux_7.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_7.Controls.Add(Me.chkRen863_2019)
        Me._fmeAux_7.Controls.Add(Me.cmbMesIni)
        Me._fmeAux_7.Controls.Add(Me.cmbMesFim)
        Me._fmeAux_7.Controls.Add(Me.txtAno)
        Me._fmeAux_7.Controls.Add(Me._lblAux_6)
        Me._fmeAux_7.Controls.Add(Me._lblAux_8)
        Me._fmeAux_7.Controls.Add(Me._lblAux_5)
        Me._fmeAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_7, CType(7, Short))
        Me._fmeAux_7.Location = New System.Drawing.Point(3, 93)
        Me._fmeAux_7.Name = "_fmeAux_7"
        Me._fmeAux_7.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_7.Size = New System.Drawing.Size(389, 45)
        Me._fmeAux_7.TabIndex = 3
        Me._fmeAux_7.TabStop = False
        Me._fmeAux_7.Text = "Período"
        '
        'chkRen863_2019
        '
        Me.chkRen863_2019.BackColor = System.Drawing.SystemColors.Control
        Me.chkRen863_2019.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRen863_2019.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRen863_2019.Location = New System.Drawing.Point(103, 19)
        Me.chkRen863_2019.Name = "chkRen863_2019"
        Me.chkRen863_2019.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRen863_2019.Size = New System.Drawing.Size(78, 16)
        Me.chkRen863_2019.TabIndex = 51
        Me.chkRen863_2019.Text = "863_2019"
        Me.chkRen863_2019.UseVisualStyleBackColor = False
        '
        'cmbMesIni
        '
        Me.cmbMesIni.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMesIni.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbMesIni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMesIni.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbMesIni.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.cmbMesIni.Location = New System.Drawing.Point(252, 16)
        Me.cmbMesIni.Name = "cmbMesIni"
        Me.cmbMesIni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbMesIni.Size = New System.Drawing.Size(49, 21)
        Me.cmbMesIni.TabIndex = 7
        '
        'cmbMesFim
        '
        Me.cmbMesFim.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMesFim.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbMesFim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMesFim.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbMesFim.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.cmbMesFim.Location = New System.Drawing.Point(326, 16)
        Me.cmbMesFim.Name = "cmbMesFim"
        Me.cmbMesFim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbMesFim.Size = New System.Drawing.Size(49, 21)
        Me.cmbMesFim.TabIndex = 9
        '
        'txtAno
        '
        Me.txtAno.AcceptsReturn = True
        Me.txtAno.BackColor = System.Drawing.SystemColors.Window
        Me.txtAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAno.Location = New System.Drawing.Point(37, 17)
        Me.txtAno.MaxLength = 4
        Me.txtAno.Name = "txtAno"
        Me.txtAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAno.Size = New System.Drawing.Size(46, 21)
        Me.txtAno.TabIndex = 5
        Me.txtAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(201, 20)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(52, 13)
        Me._lblAux_6.TabIndex = 6
        Me._lblAux_6.Text = "Meses de"
        '
        '_lblAux_8
        '
        Me._lblAux_8.AutoSize = True
        Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(302, 20)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(23, 13)
        Me._lblAux_8.TabIndex = 8
        Me._lblAux_8.Text = "até"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(5, 20)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(30, 13)
        Me._lblAux_5.TabIndex = 4
        Me._lblAux_5.Text = "Ano:"
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.chkGrupoA)
        Me._fmeAux_0.Controls.Add(Me.chkGrupoB)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(2, 144)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(84, 42)
        Me._fmeAux_0.TabIndex = 10
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Grupos"
        '
        'chkGrupoA
        '
        Me.chkGrupoA.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoA.Checked = True
        Me.chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoA.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoA.Location = New System.Drawing.Point(8, 16)
        Me.chkGrupoA.Name = "chkGrupoA"
        Me.chkGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoA.Size = New System.Drawing.Size(33, 22)
        Me.chkGrupoA.TabIndex = 11
        Me.chkGrupoA.Text = "A"
        Me.chkGrupoA.UseVisualStyleBackColor = False
        '
        'chkGrupoB
        '
        Me.chkGrupoB.BackColor = System.Drawing.SystemColors.Control
        Me.chkGrupoB.Checked = True
        Me.chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrupoB.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGrupoB.Location = New System.Drawing.Point(44, 17)
        Me.chkGrupoB.Name = "chkGrupoB"
        Me.chkGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGrupoB.Size = New System.Drawing.Size(37, 19)
        Me.chkGrupoB.TabIndex = 12
        Me.chkGrupoB.Text = "B"
        Me.chkGrupoB.UseVisualStyleBackColor = False
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.cmbRotaIni)
        Me._fmeAux_1.Controls.Add(Me.cmbRotaFim)
        Me._fmeAux_1.Controls.Add(Me._lblGenerico_11)
        Me._fmeAux_1.Controls.Add(Me._lblGenerico_12)
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(93, 144)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(205, 42)
        Me._fmeAux_1.TabIndex = 13
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Faixa da rota"
        '
        'cmbRotaIni
        '
        Me.cmbRotaIni.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRotaIni.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRotaIni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRotaIni.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRotaIni.Location = New System.Drawing.Point(30, 15)
        Me.cmbRotaIni.Name = "cmbRotaIni"
        Me.cmbRotaIni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRotaIni.Size = New System.Drawing.Size(65, 21)
        Me.cmbRotaIni.TabIndex = 15
        '
        'cmbRotaFim
        '
        Me.cmbRotaFim.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRotaFim.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRotaFim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRotaFim.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRotaFim.Location = New System.Drawing.Point(127, 15)
        Me.cmbRotaFim.Name = "cmbRotaFim"
        Me.cmbRotaFim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRotaFim.Size = New System.Drawing.Size(65, 21)
        Me.cmbRotaFim.TabIndex = 17
        '
        '_lblGenerico_11
        '
        Me._lblGenerico_11.AutoSize = True
        Me._lblGenerico_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenerico_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenerico_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenerico.SetIndex(Me._lblGenerico_11, CType(11, Short))
        Me._lblGenerico_11.Location = New System.Drawing.Point(5, 19)
        Me._lblGenerico_11.Name = "_lblGenerico_11"
        Me._lblGenerico_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenerico_11.Size = New System.Drawing.Size(24, 13)
        Me._lblGenerico_11.TabIndex = 14
        Me._lblGenerico_11.Text = "De:"
        '
        '_lblGenerico_12
        '
        Me._lblGenerico_12.AutoSize = True
        Me._lblGenerico_12.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenerico_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenerico_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenerico.SetIndex(Me._lblGenerico_12, CType(12, Short))
        Me._lblGenerico_12.Location = New System.Drawing.Point(100, 19)
        Me._lblGenerico_12.Name = "_lblGenerico_12"
        Me._lblGenerico_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenerico_12.Size = New System.Drawing.Size(28, 13)
        Me._lblGenerico_12.TabIndex = 16
        Me._lblGenerico_12.Text = "Até:"
        '
        '_fmeAux_8
        '
        Me._fmeAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_8.Controls.Add(Me.cmbModelo)
        Me._fmeAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_8, CType(8, Short))
        Me._fmeAux_8.Location = New System.Drawing.Point(2, 188)
        Me._fmeAux_8.Name = "_fmeAux_8"
        Me._fmeAux_8.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_8.Size = New System.Drawing.Size(297, 46)
        Me._fmeAux_8.TabIndex = 20
        Me._fmeAux_8.TabStop = False
        Me._fmeAux_8.Text = "Modelo"
        '
        'cmbModelo
        '
        Me.cmbModelo.BackColor = System.Drawing.SystemColors.Window
        Me.cmbModelo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbModelo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModelo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbModelo.Items.AddRange(New Object() {"Por Classe", "Por Município", "Por Fase"})
        Me.cmbModelo.Location = New System.Drawing.Point(5, 16)
        Me.cmbModelo.Name = "cmbModelo"
        Me.cmbModelo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbModelo.Size = New System.Drawing.Size(278, 21)
        Me.cmbModelo.TabIndex = 21
        '
        '_fmeAux_5
        '
        Me._fmeAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_5.Controls.Add(Me.cmdPasta)
        Me._fmeAux_5.Controls.Add(Me.txtArq)
        Me._fmeAux_5.Enabled = False
        Me._fmeAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_5, CType(5, Short))
        Me._fmeAux_5.Location = New System.Drawing.Point(3, 365)
        Me._fmeAux_5.Name = "_fmeAux_5"
        Me._fmeAux_5.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_5.Size = New System.Drawing.Size(555, 41)
        Me._fmeAux_5.TabIndex = 24
        Me._fmeAux_5.TabStop = False
        Me._fmeAux_5.Text = "Arquivo"
        '
        'cmdPasta
        '
        Me.cmdPasta.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPasta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPasta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPasta.Location = New System.Drawing.Point(521, 11)
        Me.cmdPasta.Name = "cmdPasta"
        Me.cmdPasta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPasta.Size = New System.Drawing.Size(28, 25)
        Me.cmdPasta.TabIndex = 26
        Me.cmdPasta.Text = ".."
        Me.cmdPasta.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPasta.UseVisualStyleBackColor = False
        '
        'txtArq
        '
        Me.txtArq.AcceptsReturn = True
        Me.txtArq.BackColor = System.Drawing.SystemColors.Window
        Me.txtArq.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArq.Location = New System.Drawing.Point(4, 14)
        Me.txtArq.MaxLength = 0
        Me.txtArq.Name = "txtArq"
        Me.txtArq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArq.Size = New System.Drawing.Size(511, 21)
        Me.txtArq.TabIndex = 25
        Me.txtArq.TabStop = False
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(3, 490)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(709, 17)
        Me.lblInfo.TabIndex = 37
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(669, 506)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 39
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmRelEFechamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(714, 536)
        Me.ControlBox = False
        Me.Controls.Add(Me._fmeAux_11)
        Me.Controls.Add(Me.chkFatComplementar)
        Me.Controls.Add(Me._fmeAux_4)
        Me.Controls.Add(Me.fmeAuxRegiao)
        Me.Controls.Add(Me.fmeAuxMg)
        Me.Controls.Add(Me.chkSomenteMiicrogeradoras)
        Me.Controls.Add(Me._fmeAux_10)
        Me.Controls.Add(Me.chkPreviaFat)
        Me.Controls.Add(Me.cmdExporta)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me._fmeAux_9)
        Me.Controls.Add(Me._fmeAux_2)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me._fmeAux_3)
        Me.Controls.Add(Me._fmeAux_6)
        Me.Controls.Add(Me._fmeAux_7)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me._fmeAux_8)
        Me.Controls.Add(Me._fmeAux_5)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(145, 193)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(730, 575)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(730, 575)
        Me.Name = "frmRelEFechamento"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório de Fechamento de Faturamento"
        Me._fmeAux_11.ResumeLayout(False)
        Me._fmeAux_4.ResumeLayout(False)
        Me._fmeAux_4.PerformLayout()
        Me.fmeAuxRegiao.ResumeLayout(False)
        Me.fmeAuxMg.ResumeLayout(False)
        Me._fmeAux_10.ResumeLayout(False)
        Me._fmeAux_9.ResumeLayout(False)
        Me._fmeAux_9.PerformLayout()
        Me._fmeAux_2.ResumeLayout(False)
        CType(Me.MSFGridTarifa, System.ComponentModel.ISupportInitialize).EndInit()
        Me._fmeAux_3.ResumeLayout(False)
        CType(Me.MSFGridRes, System.ComponentModel.ISupportInitialize).EndInit()
        Me._fmeAux_6.ResumeLayout(False)
        Me._fmeAux_7.ResumeLayout(False)
        Me._fmeAux_7.PerformLayout()
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_1.PerformLayout()
        Me._fmeAux_8.ResumeLayout(False)
        Me._fmeAux_5.ResumeLayout(False)
        Me._fmeAux_5.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGenerico, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
