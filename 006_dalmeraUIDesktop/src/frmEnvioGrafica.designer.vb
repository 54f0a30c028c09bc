Partial Class frmEnvioGrafica
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer. 
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnvioGrafica))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fmeFiltroClasses = New System.Windows.Forms.GroupBox()
        Me.lsvClasses = New System.Windows.Forms.ListView()
        Me.chkDeclQuitDeb = New System.Windows.Forms.CheckBox()
        Me.dtpAnoDecQuiDeb = New System.Windows.Forms.DateTimePicker()
        Me.Avisos = New System.Windows.Forms.ListBox()
        Me.cmdMensagem = New System.Windows.Forms.Button()
        Me.cmdBuscar = New System.Windows.Forms.Button()
        Me.cmdGerar = New System.Windows.Forms.Button()
        Me.chkNfTrans = New System.Windows.Forms.CheckBox()
        Me.lvsVenc = New System.Windows.Forms.ListView()
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog()
        Me.ProgressBarReaviso = New System.Windows.Forms.ProgressBar()
        Me.ProgressBarFatAbe = New System.Windows.Forms.ProgressBar()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.grpAgrupamento = New System.Windows.Forms.GroupBox()
        Me.cmbAgrupa = New System.Windows.Forms.ComboBox()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblInfoFatAbe = New System.Windows.Forms.Label()
        Me.lblPercFatAbe = New System.Windows.Forms.Label()
        Me.lblInfoReaviso = New System.Windows.Forms.Label()
        Me.lblPercReaviso = New System.Windows.Forms.Label()
        Me.lblEtapas = New System.Windows.Forms.Label()
        Me.fmeAuxUcOutros = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.dialArq = New System.Windows.Forms.OpenFileDialog()
        Me.fbdGrafica = New System.Windows.Forms.FolderBrowserDialog()
        Me.RoundRectGroupBox1 = New dalmera.UI.Desktop.RoundRectGroupBox()
        Me.tlpPrincipal = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpPrimeiraLinha = New System.Windows.Forms.TableLayoutPanel()
        Me.grpFiltros = New System.Windows.Forms.GroupBox()
        Me.dtpBase = New System.Windows.Forms.DateTimePicker()
        Me.chkEnviarIrrigante = New System.Windows.Forms.CheckBox()
        Me.chkEviarTarifaBranca = New System.Windows.Forms.CheckBox()
        Me.chkEnviarGeracaoDistribuida = New System.Windows.Forms.CheckBox()
        Me.grpMesAno = New System.Windows.Forms.GroupBox()
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
        Me.grpArquivo = New System.Windows.Forms.GroupBox()
        Me.btnArquivo = New System.Windows.Forms.Button()
        Me.txtArquivo = New System.Windows.Forms.TextBox()
        Me.tlpBarrasProgresso = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grpRotas = New System.Windows.Forms.GroupBox()
        Me.lvsRota = New System.Windows.Forms.ListView()
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.fmeFiltroClasses.SuspendLayout()
        Me.grpAgrupamento.SuspendLayout()
        CType(Me.fmeAuxUcOutros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RoundRectGroupBox1.SuspendLayout()
        Me.tlpPrincipal.SuspendLayout()
        Me.tlpPrimeiraLinha.SuspendLayout()
        Me.grpFiltros.SuspendLayout()
        Me.grpMesAno.SuspendLayout()
        Me.grpArquivo.SuspendLayout()
        Me.tlpBarrasProgresso.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpRotas.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fmeFiltroClasses
        '
        Me.fmeFiltroClasses.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fmeFiltroClasses.BackColor = System.Drawing.SystemColors.Control
        Me.fmeFiltroClasses.Controls.Add(Me.lsvClasses)
        Me.fmeFiltroClasses.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeFiltroClasses.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeFiltroClasses.Location = New System.Drawing.Point(3, 49)
        Me.fmeFiltroClasses.Name = "fmeFiltroClasses"
        Me.fmeFiltroClasses.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeFiltroClasses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeFiltroClasses.Size = New System.Drawing.Size(150, 145)
        Me.fmeFiltroClasses.TabIndex = 21
        Me.fmeFiltroClasses.TabStop = False
        Me.fmeFiltroClasses.Text = "Classes"
        '
        'lsvClasses
        '
        Me.lsvClasses.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsvClasses.BackColor = System.Drawing.SystemColors.Window
        Me.lsvClasses.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lsvClasses.CheckBoxes = True
        Me.lsvClasses.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsvClasses.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsvClasses.FullRowSelect = True
        Me.lsvClasses.GridLines = True
        Me.lsvClasses.HideSelection = False
        Me.lsvClasses.LabelWrap = False
        Me.lsvClasses.Location = New System.Drawing.Point(6, 17)
        Me.lsvClasses.Name = "lsvClasses"
        Me.lsvClasses.Size = New System.Drawing.Size(139, 122)
        Me.lsvClasses.TabIndex = 22
        Me.lsvClasses.TabStop = False
        Me.lsvClasses.UseCompatibleStateImageBehavior = False
        Me.lsvClasses.View = System.Windows.Forms.View.Details
        '
        'chkDeclQuitDeb
        '
        Me.chkDeclQuitDeb.AutoSize = True
        Me.chkDeclQuitDeb.BackColor = System.Drawing.SystemColors.Control
        Me.chkDeclQuitDeb.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDeclQuitDeb.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeclQuitDeb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDeclQuitDeb.Location = New System.Drawing.Point(164, 41)
        Me.chkDeclQuitDeb.Name = "chkDeclQuitDeb"
        Me.chkDeclQuitDeb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDeclQuitDeb.Size = New System.Drawing.Size(137, 17)
        Me.chkDeclQuitDeb.TabIndex = 8
        Me.chkDeclQuitDeb.Text = "Imp. Declar. Quit. Dbts"
        Me.chkDeclQuitDeb.UseVisualStyleBackColor = False
        '
        'dtpAnoDecQuiDeb
        '
        Me.dtpAnoDecQuiDeb.CustomFormat = "yyyy"
        Me.dtpAnoDecQuiDeb.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpAnoDecQuiDeb.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAnoDecQuiDeb.Location = New System.Drawing.Point(307, 39)
        Me.dtpAnoDecQuiDeb.Name = "dtpAnoDecQuiDeb"
        Me.dtpAnoDecQuiDeb.ShowUpDown = True
        Me.dtpAnoDecQuiDeb.Size = New System.Drawing.Size(55, 21)
        Me.dtpAnoDecQuiDeb.TabIndex = 9
        '
        'Avisos
        '
        Me.Avisos.BackColor = System.Drawing.SystemColors.Window
        Me.Avisos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Avisos.Cursor = System.Windows.Forms.Cursors.Default
        Me.Avisos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Avisos.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Avisos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Avisos.IntegralHeight = False
        Me.Avisos.ItemHeight = 14
        Me.Avisos.Location = New System.Drawing.Point(472, 3)
        Me.Avisos.Name = "Avisos"
        Me.Avisos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TableLayoutPanel1.SetRowSpan(Me.Avisos, 3)
        Me.Avisos.Size = New System.Drawing.Size(273, 216)
        Me.Avisos.TabIndex = 20
        Me.Avisos.TabStop = False
        '
        'cmdMensagem
        '
        Me.cmdMensagem.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMensagem.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMensagem.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.cmdMensagem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMensagem.Image = CType(resources.GetObject("cmdMensagem.Image"), System.Drawing.Image)
        Me.cmdMensagem.Location = New System.Drawing.Point(619, 3)
        Me.cmdMensagem.Name = "cmdMensagem"
        Me.cmdMensagem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMensagem.Size = New System.Drawing.Size(60, 70)
        Me.cmdMensagem.TabIndex = 1
        Me.cmdMensagem.TabStop = False
        Me.cmdMensagem.Text = "&Mensagem"
        Me.cmdMensagem.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdMensagem.UseVisualStyleBackColor = False
        '
        'cmdBuscar
        '
        Me.cmdBuscar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBuscar.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.cmdBuscar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscar.Image = CType(resources.GetObject("cmdBuscar.Image"), System.Drawing.Image)
        Me.cmdBuscar.Location = New System.Drawing.Point(553, 3)
        Me.cmdBuscar.Name = "cmdBuscar"
        Me.cmdBuscar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBuscar.Size = New System.Drawing.Size(60, 70)
        Me.cmdBuscar.TabIndex = 0
        Me.cmdBuscar.Text = "&Buscar"
        Me.cmdBuscar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBuscar.UseVisualStyleBackColor = False
        '
        'cmdGerar
        '
        Me.cmdGerar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdGerar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGerar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGerar.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.cmdGerar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGerar.Image = CType(resources.GetObject("cmdGerar.Image"), System.Drawing.Image)
        Me.cmdGerar.Location = New System.Drawing.Point(685, 3)
        Me.cmdGerar.Name = "cmdGerar"
        Me.cmdGerar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGerar.Size = New System.Drawing.Size(60, 70)
        Me.cmdGerar.TabIndex = 2
        Me.cmdGerar.Text = "&Gerar"
        Me.cmdGerar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdGerar.UseVisualStyleBackColor = False
        '
        'chkNfTrans
        '
        Me.chkNfTrans.AutoSize = True
        Me.chkNfTrans.BackColor = System.Drawing.SystemColors.Control
        Me.chkNfTrans.Checked = True
        Me.chkNfTrans.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNfTrans.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNfTrans.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNfTrans.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNfTrans.Location = New System.Drawing.Point(6, 47)
        Me.chkNfTrans.Name = "chkNfTrans"
        Me.chkNfTrans.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNfTrans.Size = New System.Drawing.Size(77, 15)
        Me.chkNfTrans.TabIndex = 7
        Me.chkNfTrans.Text = "Faturamento"
        Me.chkNfTrans.UseVisualStyleBackColor = False
        '
        'lvsVenc
        '
        Me.lvsVenc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvsVenc.BackColor = System.Drawing.SystemColors.Window
        Me.lvsVenc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvsVenc.CheckBoxes = True
        Me.lvsVenc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvsVenc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvsVenc.HideSelection = False
        Me.lvsVenc.LabelEdit = True
        Me.lvsVenc.Location = New System.Drawing.Point(6, 17)
        Me.lvsVenc.Name = "lvsVenc"
        Me.lvsVenc.Size = New System.Drawing.Size(139, 122)
        Me.lvsVenc.TabIndex = 18
        Me.lvsVenc.TabStop = False
        Me.lvsVenc.UseCompatibleStateImageBehavior = False
        Me.lvsVenc.View = System.Windows.Forms.View.Details
        '
        'ProgressBarReaviso
        '
        Me.ProgressBarReaviso.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarReaviso.Location = New System.Drawing.Point(3, 29)
        Me.ProgressBarReaviso.Name = "ProgressBarReaviso"
        Me.ProgressBarReaviso.Size = New System.Drawing.Size(693, 17)
        Me.ProgressBarReaviso.TabIndex = 24
        '
        'ProgressBarFatAbe
        '
        Me.ProgressBarFatAbe.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBarFatAbe.Location = New System.Drawing.Point(3, 79)
        Me.ProgressBarFatAbe.Name = "ProgressBarFatAbe"
        Me.ProgressBarFatAbe.Size = New System.Drawing.Size(693, 17)
        Me.ProgressBarFatAbe.TabIndex = 27
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(3, 129)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(693, 17)
        Me.ProgressBar.TabIndex = 30
        '
        'grpAgrupamento
        '
        Me.grpAgrupamento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAgrupamento.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.SetColumnSpan(Me.grpAgrupamento, 3)
        Me.grpAgrupamento.Controls.Add(Me.cmbAgrupa)
        Me.grpAgrupamento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAgrupamento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAuxUcOutros.SetIndex(Me.grpAgrupamento, CType(2, Short))
        Me.grpAgrupamento.Location = New System.Drawing.Point(3, 3)
        Me.grpAgrupamento.Name = "grpAgrupamento"
        Me.grpAgrupamento.Padding = New System.Windows.Forms.Padding(0)
        Me.grpAgrupamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpAgrupamento.Size = New System.Drawing.Size(463, 40)
        Me.grpAgrupamento.TabIndex = 15
        Me.grpAgrupamento.TabStop = False
        Me.grpAgrupamento.Text = "Agrupamento"
        '
        'cmbAgrupa
        '
        Me.cmbAgrupa.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAgrupa.BackColor = System.Drawing.SystemColors.Window
        Me.cmbAgrupa.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbAgrupa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAgrupa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAgrupa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbAgrupa.Location = New System.Drawing.Point(3, 16)
        Me.cmbAgrupa.Name = "cmbAgrupa"
        Me.cmbAgrupa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbAgrupa.Size = New System.Drawing.Size(457, 21)
        Me.cmbAgrupa.TabIndex = 16
        '
        'lblPerc
        '
        Me.lblPerc.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(702, 129)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 31
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpBarrasProgresso.SetColumnSpan(Me.lblInfo, 2)
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(3, 104)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(742, 17)
        Me.lblInfo.TabIndex = 29
        '
        'lblInfoFatAbe
        '
        Me.lblInfoFatAbe.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoFatAbe.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfoFatAbe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpBarrasProgresso.SetColumnSpan(Me.lblInfoFatAbe, 2)
        Me.lblInfoFatAbe.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoFatAbe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfoFatAbe.Location = New System.Drawing.Point(3, 54)
        Me.lblInfoFatAbe.Name = "lblInfoFatAbe"
        Me.lblInfoFatAbe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoFatAbe.Size = New System.Drawing.Size(742, 17)
        Me.lblInfoFatAbe.TabIndex = 26
        '
        'lblPercFatAbe
        '
        Me.lblPercFatAbe.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPercFatAbe.BackColor = System.Drawing.Color.Transparent
        Me.lblPercFatAbe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPercFatAbe.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPercFatAbe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPercFatAbe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPercFatAbe.Location = New System.Drawing.Point(702, 79)
        Me.lblPercFatAbe.Name = "lblPercFatAbe"
        Me.lblPercFatAbe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPercFatAbe.Size = New System.Drawing.Size(43, 17)
        Me.lblPercFatAbe.TabIndex = 28
        Me.lblPercFatAbe.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfoReaviso
        '
        Me.lblInfoReaviso.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoReaviso.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfoReaviso.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tlpBarrasProgresso.SetColumnSpan(Me.lblInfoReaviso, 2)
        Me.lblInfoReaviso.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoReaviso.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfoReaviso.Location = New System.Drawing.Point(3, 4)
        Me.lblInfoReaviso.Name = "lblInfoReaviso"
        Me.lblInfoReaviso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoReaviso.Size = New System.Drawing.Size(742, 17)
        Me.lblInfoReaviso.TabIndex = 23
        '
        'lblPercReaviso
        '
        Me.lblPercReaviso.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPercReaviso.BackColor = System.Drawing.Color.Transparent
        Me.lblPercReaviso.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPercReaviso.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPercReaviso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPercReaviso.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPercReaviso.Location = New System.Drawing.Point(702, 29)
        Me.lblPercReaviso.Name = "lblPercReaviso"
        Me.lblPercReaviso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPercReaviso.Size = New System.Drawing.Size(43, 17)
        Me.lblPercReaviso.TabIndex = 25
        Me.lblPercReaviso.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEtapas
        '
        Me.lblEtapas.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEtapas.BackColor = System.Drawing.SystemColors.Control
        Me.lblEtapas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblEtapas, 3)
        Me.lblEtapas.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEtapas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEtapas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEtapas.Location = New System.Drawing.Point(3, 197)
        Me.lblEtapas.Name = "lblEtapas"
        Me.lblEtapas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEtapas.Size = New System.Drawing.Size(463, 25)
        Me.lblEtapas.TabIndex = 19
        Me.lblEtapas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'RoundRectGroupBox1
        '
        Me.RoundRectGroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RoundRectGroupBox1.Controls.Add(Me.tlpPrincipal)
        Me.RoundRectGroupBox1.Location = New System.Drawing.Point(14, 63)
        Me.RoundRectGroupBox1.Name = "RoundRectGroupBox1"
        Me.RoundRectGroupBox1.Size = New System.Drawing.Size(760, 486)
        Me.RoundRectGroupBox1.TabIndex = 34
        Me.RoundRectGroupBox1.TabStop = False
        '
        'tlpPrincipal
        '
        Me.tlpPrincipal.ColumnCount = 1
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.Controls.Add(Me.tlpPrimeiraLinha, 0, 0)
        Me.tlpPrincipal.Controls.Add(Me.tlpBarrasProgresso, 0, 2)
        Me.tlpPrincipal.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.tlpPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrincipal.Location = New System.Drawing.Point(3, 17)
        Me.tlpPrincipal.Name = "tlpPrincipal"
        Me.tlpPrincipal.RowCount = 3
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.Size = New System.Drawing.Size(754, 466)
        Me.tlpPrincipal.TabIndex = 39
        '
        'tlpPrimeiraLinha
        '
        Me.tlpPrimeiraLinha.AutoSize = True
        Me.tlpPrimeiraLinha.ColumnCount = 7
        Me.tlpPrimeiraLinha.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrimeiraLinha.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrimeiraLinha.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrimeiraLinha.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrimeiraLinha.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrimeiraLinha.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrimeiraLinha.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrimeiraLinha.Controls.Add(Me.grpFiltros, 2, 0)
        Me.tlpPrimeiraLinha.Controls.Add(Me.grpMesAno, 0, 0)
        Me.tlpPrimeiraLinha.Controls.Add(Me.grpArquivo, 1, 0)
        Me.tlpPrimeiraLinha.Controls.Add(Me.cmdBuscar, 4, 0)
        Me.tlpPrimeiraLinha.Controls.Add(Me.cmdMensagem, 5, 0)
        Me.tlpPrimeiraLinha.Controls.Add(Me.cmdGerar, 6, 0)
        Me.tlpPrimeiraLinha.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrimeiraLinha.Location = New System.Drawing.Point(3, 3)
        Me.tlpPrimeiraLinha.MaximumSize = New System.Drawing.Size(0, 76)
        Me.tlpPrimeiraLinha.MinimumSize = New System.Drawing.Size(0, 76)
        Me.tlpPrimeiraLinha.Name = "tlpPrimeiraLinha"
        Me.tlpPrimeiraLinha.RowCount = 1
        Me.tlpPrimeiraLinha.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrimeiraLinha.Size = New System.Drawing.Size(748, 76)
        Me.tlpPrimeiraLinha.TabIndex = 36
        '
        'grpFiltros
        '
        Me.grpFiltros.Controls.Add(Me.dtpBase)
        Me.grpFiltros.Controls.Add(Me.chkDeclQuitDeb)
        Me.grpFiltros.Controls.Add(Me.chkEnviarIrrigante)
        Me.grpFiltros.Controls.Add(Me.dtpAnoDecQuiDeb)
        Me.grpFiltros.Controls.Add(Me.chkEviarTarifaBranca)
        Me.grpFiltros.Controls.Add(Me.chkEnviarGeracaoDistribuida)
        Me.grpFiltros.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpFiltros.Location = New System.Drawing.Point(177, 3)
        Me.grpFiltros.MinimumSize = New System.Drawing.Size(370, 66)
        Me.grpFiltros.Name = "grpFiltros"
        Me.grpFiltros.Size = New System.Drawing.Size(370, 66)
        Me.grpFiltros.TabIndex = 37
        Me.grpFiltros.TabStop = False
        Me.grpFiltros.Text = "Filtros"
        '
        'dtpBase
        '
        Me.dtpBase.CustomFormat = "MM/yyyy"
        Me.dtpBase.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpBase.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBase.Location = New System.Drawing.Point(293, 13)
        Me.dtpBase.Name = "dtpBase"
        Me.dtpBase.ShowUpDown = True
        Me.dtpBase.Size = New System.Drawing.Size(69, 21)
        Me.dtpBase.TabIndex = 40
        Me.dtpBase.Visible = False
        '
        'chkEnviarIrrigante
        '
        Me.chkEnviarIrrigante.AutoSize = True
        Me.chkEnviarIrrigante.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnviarIrrigante.Location = New System.Drawing.Point(6, 39)
        Me.chkEnviarIrrigante.Name = "chkEnviarIrrigante"
        Me.chkEnviarIrrigante.Size = New System.Drawing.Size(153, 17)
        Me.chkEnviarIrrigante.TabIndex = 39
        Me.chkEnviarIrrigante.Text = "Enviar Irrigante/Aquicultor"
        Me.chkEnviarIrrigante.UseVisualStyleBackColor = True
        '
        'chkEviarTarifaBranca
        '
        Me.chkEviarTarifaBranca.AutoSize = True
        Me.chkEviarTarifaBranca.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEviarTarifaBranca.Location = New System.Drawing.Point(164, 18)
        Me.chkEviarTarifaBranca.Name = "chkEviarTarifaBranca"
        Me.chkEviarTarifaBranca.Size = New System.Drawing.Size(123, 17)
        Me.chkEviarTarifaBranca.TabIndex = 38
        Me.chkEviarTarifaBranca.Text = "Enviar Tarifa Branca"
        Me.chkEviarTarifaBranca.UseVisualStyleBackColor = True
        '
        'chkEnviarGeracaoDistribuida
        '
        Me.chkEnviarGeracaoDistribuida.AutoSize = True
        Me.chkEnviarGeracaoDistribuida.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnviarGeracaoDistribuida.Location = New System.Drawing.Point(6, 19)
        Me.chkEnviarGeracaoDistribuida.Name = "chkEnviarGeracaoDistribuida"
        Me.chkEnviarGeracaoDistribuida.Size = New System.Drawing.Size(152, 17)
        Me.chkEnviarGeracaoDistribuida.TabIndex = 37
        Me.chkEnviarGeracaoDistribuida.Text = "Enviar Geração Distribuida"
        Me.chkEnviarGeracaoDistribuida.UseVisualStyleBackColor = True
        '
        'grpMesAno
        '
        Me.grpMesAno.Controls.Add(Me.chkNfTrans)
        Me.grpMesAno.Controls.Add(Me.dtpMesAno)
        Me.grpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMesAno.Location = New System.Drawing.Point(3, 3)
        Me.grpMesAno.MaximumSize = New System.Drawing.Size(83, 66)
        Me.grpMesAno.MinimumSize = New System.Drawing.Size(83, 66)
        Me.grpMesAno.Name = "grpMesAno"
        Me.grpMesAno.Size = New System.Drawing.Size(83, 66)
        Me.grpMesAno.TabIndex = 31
        Me.grpMesAno.TabStop = False
        Me.grpMesAno.Text = "Mes/Ano"
        '
        'dtpMesAno
        '
        Me.dtpMesAno.CustomFormat = "MM/yyyy"
        Me.dtpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMesAno.Location = New System.Drawing.Point(8, 20)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.ShowUpDown = True
        Me.dtpMesAno.Size = New System.Drawing.Size(68, 21)
        Me.dtpMesAno.TabIndex = 8
        '
        'grpArquivo
        '
        Me.grpArquivo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpArquivo.Controls.Add(Me.btnArquivo)
        Me.grpArquivo.Controls.Add(Me.txtArquivo)
        Me.grpArquivo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpArquivo.Location = New System.Drawing.Point(92, 3)
        Me.grpArquivo.MaximumSize = New System.Drawing.Size(0, 66)
        Me.grpArquivo.Name = "grpArquivo"
        Me.grpArquivo.Size = New System.Drawing.Size(79, 66)
        Me.grpArquivo.TabIndex = 32
        Me.grpArquivo.TabStop = False
        Me.grpArquivo.Text = "Arquivo"
        '
        'btnArquivo
        '
        Me.btnArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.btnArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnArquivo.Image = CType(resources.GetObject("btnArquivo.Image"), System.Drawing.Image)
        Me.btnArquivo.Location = New System.Drawing.Point(6, 16)
        Me.btnArquivo.Name = "btnArquivo"
        Me.btnArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnArquivo.Size = New System.Drawing.Size(28, 25)
        Me.btnArquivo.TabIndex = 17
        Me.btnArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnArquivo.UseVisualStyleBackColor = False
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(40, 18)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(30, 21)
        Me.txtArquivo.TabIndex = 18
        Me.txtArquivo.TabStop = False
        '
        'tlpBarrasProgresso
        '
        Me.tlpBarrasProgresso.ColumnCount = 2
        Me.tlpBarrasProgresso.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBarrasProgresso.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpBarrasProgresso.Controls.Add(Me.lblInfoReaviso, 0, 0)
        Me.tlpBarrasProgresso.Controls.Add(Me.ProgressBarReaviso, 0, 1)
        Me.tlpBarrasProgresso.Controls.Add(Me.lblPercReaviso, 1, 1)
        Me.tlpBarrasProgresso.Controls.Add(Me.lblInfoFatAbe, 0, 2)
        Me.tlpBarrasProgresso.Controls.Add(Me.ProgressBarFatAbe, 0, 3)
        Me.tlpBarrasProgresso.Controls.Add(Me.lblPercFatAbe, 1, 3)
        Me.tlpBarrasProgresso.Controls.Add(Me.lblInfo, 0, 4)
        Me.tlpBarrasProgresso.Controls.Add(Me.ProgressBar, 0, 5)
        Me.tlpBarrasProgresso.Controls.Add(Me.lblPerc, 1, 5)
        Me.tlpBarrasProgresso.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBarrasProgresso.Location = New System.Drawing.Point(3, 313)
        Me.tlpBarrasProgresso.Name = "tlpBarrasProgresso"
        Me.tlpBarrasProgresso.RowCount = 6
        Me.tlpBarrasProgresso.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpBarrasProgresso.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpBarrasProgresso.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpBarrasProgresso.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpBarrasProgresso.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpBarrasProgresso.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tlpBarrasProgresso.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpBarrasProgresso.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpBarrasProgresso.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpBarrasProgresso.Size = New System.Drawing.Size(748, 150)
        Me.tlpBarrasProgresso.TabIndex = 38
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.20527!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.58946!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.20527!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.grpAgrupamento, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Avisos, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblEtapas, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.grpRotas, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.fmeFiltroClasses, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 85)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(748, 222)
        Me.TableLayoutPanel1.TabIndex = 37
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lvsVenc)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(316, 49)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(150, 145)
        Me.GroupBox1.TabIndex = 38
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Vencimentos"
        '
        'grpRotas
        '
        Me.grpRotas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpRotas.Controls.Add(Me.lvsRota)
        Me.grpRotas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRotas.Location = New System.Drawing.Point(159, 49)
        Me.grpRotas.Name = "grpRotas"
        Me.grpRotas.Size = New System.Drawing.Size(151, 145)
        Me.grpRotas.TabIndex = 38
        Me.grpRotas.TabStop = False
        Me.grpRotas.Text = "Rotas"
        '
        'lvsRota
        '
        Me.lvsRota.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvsRota.BackColor = System.Drawing.SystemColors.Window
        Me.lvsRota.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvsRota.CheckBoxes = True
        Me.lvsRota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvsRota.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvsRota.HideSelection = False
        Me.lvsRota.LabelEdit = True
        Me.lvsRota.LabelWrap = False
        Me.lvsRota.Location = New System.Drawing.Point(6, 17)
        Me.lvsRota.Name = "lvsRota"
        Me.lvsRota.Size = New System.Drawing.Size(139, 122)
        Me.lvsRota.TabIndex = 34
        Me.lvsRota.TabStop = False
        Me.lvsRota.UseCompatibleStateImageBehavior = False
        Me.lvsRota.View = System.Windows.Forms.View.Details
        '
        'panelHeader
        '
        Me.panelHeader.BackColor = System.Drawing.SystemColors.Control
        Me.panelHeader.BackgroundImage = CType(resources.GetObject("panelHeader.BackgroundImage"), System.Drawing.Image)
        Me.panelHeader.Controls.Add(Me.pbxHeader)
        Me.panelHeader.Controls.Add(Me.lblHeader)
        Me.panelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelHeader.Location = New System.Drawing.Point(0, 0)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(784, 57)
        Me.panelHeader.TabIndex = 35
        '
        'pbxHeader
        '
        Me.pbxHeader.BackColor = System.Drawing.Color.Transparent
        Me.pbxHeader.Image = My.Resources.Resources.notes_edit
        Me.pbxHeader.InitialImage = Nothing
        Me.pbxHeader.Location = New System.Drawing.Point(3, 3)
        Me.pbxHeader.Name = "pbxHeader"
        Me.pbxHeader.Size = New System.Drawing.Size(60, 45)
        Me.pbxHeader.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxHeader.TabIndex = 1
        Me.pbxHeader.TabStop = False
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblHeader.AutoSize = True
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblHeader.Location = New System.Drawing.Point(69, 13)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(270, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Gerar Arquivo para Gráfica"
        '
        'frmEnvioGrafica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.RoundRectGroupBox1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 29)
        Me.Name = "frmEnvioGrafica"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enviar arquivo para gráfica"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.fmeFiltroClasses.ResumeLayout(False)
        Me.grpAgrupamento.ResumeLayout(False)
        CType(Me.fmeAuxUcOutros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RoundRectGroupBox1.ResumeLayout(False)
        Me.tlpPrincipal.ResumeLayout(False)
        Me.tlpPrincipal.PerformLayout()
        Me.tlpPrimeiraLinha.ResumeLayout(False)
        Me.grpFiltros.ResumeLayout(False)
        Me.grpFiltros.PerformLayout()
        Me.grpMesAno.ResumeLayout(False)
        Me.grpMesAno.PerformLayout()
        Me.grpArquivo.ResumeLayout(False)
        Me.grpArquivo.PerformLayout()
        Me.tlpBarrasProgresso.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpRotas.ResumeLayout(False)
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
