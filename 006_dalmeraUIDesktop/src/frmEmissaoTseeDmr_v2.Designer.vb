Partial Class frmEmissaoTseeDmr_v2
    Inherits Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmissaoTseeDmr_v2))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog()
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fbdTsee = New System.Windows.Forms.FolderBrowserDialog()
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.chkMensalAnual = New System.Windows.Forms.CheckBox()
        Me.chkConsumidor0 = New System.Windows.Forms.CheckBox()
        Me.bgGeraArquivo = New System.ComponentModel.BackgroundWorker()
        Me.group_principal = New dalmera.UI.Desktop.RoundRectGroupBox()
        Me.tlpPrincipal = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpPrimeiraLinha = New System.Windows.Forms.TableLayoutPanel()
        Me.btnExportarXML = New System.Windows.Forms.Button()
        Me.grpMesAno = New System.Windows.Forms.GroupBox()
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
        Me.grpTipoArquivo = New System.Windows.Forms.GroupBox()
        Me.chkDez = New System.Windows.Forms.CheckBox()
        Me.rdbMensal = New System.Windows.Forms.RadioButton()
        Me.chkSet = New System.Windows.Forms.CheckBox()
        Me.rdbAnual = New System.Windows.Forms.RadioButton()
        Me.chkJun = New System.Windows.Forms.CheckBox()
        Me.chkMar = New System.Windows.Forms.CheckBox()
        Me.grpArquivo = New System.Windows.Forms.GroupBox()
        Me.cmdArquivo = New System.Windows.Forms.Button()
        Me.txtArquivo = New System.Windows.Forms.TextBox()
        Me.btnExportarExcel = New System.Windows.Forms.Button()
        Me.tlpUltimaLinha = New System.Windows.Forms.TableLayoutPanel()
        Me.lblBeneficio = New System.Windows.Forms.Label()
        Me.lblQtdSemCodFam = New System.Windows.Forms.Label()
        Me.dgvConsumidores = New System.Windows.Forms.DataGridView()
        Me.tlpBarraProgresso = New System.Windows.Forms.TableLayoutPanel()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.group_principal.SuspendLayout()
        Me.tlpPrincipal.SuspendLayout()
        Me.tlpPrimeiraLinha.SuspendLayout()
        Me.grpMesAno.SuspendLayout()
        Me.grpTipoArquivo.SuspendLayout()
        Me.grpArquivo.SuspendLayout()
        Me.tlpUltimaLinha.SuspendLayout()
        CType(Me.dgvConsumidores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpBarraProgresso.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelHeader
        '
        Me.panelHeader.BackColor = System.Drawing.SystemColors.Control
        Me.panelHeader.BackgroundImage = CType(resources.GetObject("panelHeader.BackgroundImage"), System.Drawing.Image)
        Me.panelHeader.Controls.Add(Me.pbxHeader)
        Me.panelHeader.Controls.Add(Me.lblHeader)
        Me.panelHeader.Controls.Add(Me.chkMensalAnual)
        Me.panelHeader.Controls.Add(Me.chkConsumidor0)
        Me.panelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelHeader.Location = New System.Drawing.Point(0, 0)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(784, 57)
        Me.panelHeader.TabIndex = 29
        '
        'pbxHeader
        '
        Me.pbxHeader.BackColor = System.Drawing.Color.Transparent
        Me.pbxHeader.Image = CType(resources.GetObject("pbxHeader.Image"), System.Drawing.Image)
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
        Me.lblHeader.Size = New System.Drawing.Size(210, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Emissão DMR TSEE"
        '
        'chkMensalAnual
        '
        Me.chkMensalAnual.AutoSize = True
        Me.chkMensalAnual.Checked = True
        Me.chkMensalAnual.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMensalAnual.Enabled = False
        Me.chkMensalAnual.Location = New System.Drawing.Point(285, 3)
        Me.chkMensalAnual.Name = "chkMensalAnual"
        Me.chkMensalAnual.Size = New System.Drawing.Size(197, 17)
        Me.chkMensalAnual.TabIndex = 3
        Me.chkMensalAnual.Text = "Considerar DMR Anual como Mensal"
        Me.chkMensalAnual.UseVisualStyleBackColor = True
        '
        'chkConsumidor0
        '
        Me.chkConsumidor0.AutoSize = True
        Me.chkConsumidor0.Location = New System.Drawing.Point(488, 3)
        Me.chkConsumidor0.Name = "chkConsumidor0"
        Me.chkConsumidor0.Size = New System.Drawing.Size(284, 17)
        Me.chkConsumidor0.TabIndex = 2
        Me.chkConsumidor0.Text = "Considerar Consumidores sem Cadastro com Código 0"
        Me.chkConsumidor0.UseVisualStyleBackColor = True
        Me.chkConsumidor0.Visible = False
        '
        'bgGeraArquivo
        '
        Me.bgGeraArquivo.WorkerSupportsCancellation = True
        '
        'group_principal
        '
        Me.group_principal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.group_principal.Controls.Add(Me.tlpPrincipal)
        Me.group_principal.Location = New System.Drawing.Point(12, 63)
        Me.group_principal.Name = "group_principal"
        Me.group_principal.Size = New System.Drawing.Size(765, 249)
        Me.group_principal.TabIndex = 30
        Me.group_principal.TabStop = False
        Me.group_principal.Text = "GroupBox1"
        '
        'tlpPrincipal
        '
        Me.tlpPrincipal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tlpPrincipal.ColumnCount = 1
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.Controls.Add(Me.tlpPrimeiraLinha, 0, 0)
        Me.tlpPrincipal.Controls.Add(Me.tlpUltimaLinha, 0, 3)
        Me.tlpPrincipal.Controls.Add(Me.dgvConsumidores, 0, 1)
        Me.tlpPrincipal.Controls.Add(Me.tlpBarraProgresso, 0, 2)
        Me.tlpPrincipal.Location = New System.Drawing.Point(11, 20)
        Me.tlpPrincipal.Name = "tlpPrincipal"
        Me.tlpPrincipal.RowCount = 4
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpPrincipal.Size = New System.Drawing.Size(748, 223)
        Me.tlpPrincipal.TabIndex = 36
        '
        'tlpPrimeiraLinha
        '
        Me.tlpPrimeiraLinha.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tlpPrimeiraLinha.AutoSize = True
        Me.tlpPrimeiraLinha.ColumnCount = 6
        Me.tlpPrimeiraLinha.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrimeiraLinha.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrimeiraLinha.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrimeiraLinha.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrimeiraLinha.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrimeiraLinha.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrimeiraLinha.Controls.Add(Me.btnExportarXML, 4, 0)
        Me.tlpPrimeiraLinha.Controls.Add(Me.grpMesAno, 0, 0)
        Me.tlpPrimeiraLinha.Controls.Add(Me.grpTipoArquivo, 2, 0)
        Me.tlpPrimeiraLinha.Controls.Add(Me.grpArquivo, 1, 0)
        Me.tlpPrimeiraLinha.Controls.Add(Me.btnExportarExcel, 3, 0)
        Me.tlpPrimeiraLinha.Location = New System.Drawing.Point(3, 3)
        Me.tlpPrimeiraLinha.MaximumSize = New System.Drawing.Size(0, 51)
        Me.tlpPrimeiraLinha.MinimumSize = New System.Drawing.Size(737, 51)
        Me.tlpPrimeiraLinha.Name = "tlpPrimeiraLinha"
        Me.tlpPrimeiraLinha.RowCount = 1
        Me.tlpPrimeiraLinha.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrimeiraLinha.Size = New System.Drawing.Size(742, 51)
        Me.tlpPrimeiraLinha.TabIndex = 35
        '
        'btnExportarXML
        '
        Me.btnExportarXML.BackColor = System.Drawing.SystemColors.Control
        Me.btnExportarXML.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExportarXML.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExportarXML.Image = CType(resources.GetObject("btnExportarXML.Image"), System.Drawing.Image)
        Me.btnExportarXML.Location = New System.Drawing.Point(694, 3)
        Me.btnExportarXML.MaximumSize = New System.Drawing.Size(45, 45)
        Me.btnExportarXML.MinimumSize = New System.Drawing.Size(45, 45)
        Me.btnExportarXML.Name = "btnExportarXML"
        Me.btnExportarXML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExportarXML.Size = New System.Drawing.Size(45, 45)
        Me.btnExportarXML.TabIndex = 36
        Me.btnExportarXML.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExportarXML.UseVisualStyleBackColor = False
        '
        'grpMesAno
        '
        Me.grpMesAno.Controls.Add(Me.dtpMesAno)
        Me.grpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMesAno.Location = New System.Drawing.Point(3, 3)
        Me.grpMesAno.MaximumSize = New System.Drawing.Size(83, 44)
        Me.grpMesAno.MinimumSize = New System.Drawing.Size(83, 44)
        Me.grpMesAno.Name = "grpMesAno"
        Me.grpMesAno.Size = New System.Drawing.Size(83, 44)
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
        'grpTipoArquivo
        '
        Me.grpTipoArquivo.Controls.Add(Me.chkDez)
        Me.grpTipoArquivo.Controls.Add(Me.rdbMensal)
        Me.grpTipoArquivo.Controls.Add(Me.chkSet)
        Me.grpTipoArquivo.Controls.Add(Me.rdbAnual)
        Me.grpTipoArquivo.Controls.Add(Me.chkJun)
        Me.grpTipoArquivo.Controls.Add(Me.chkMar)
        Me.grpTipoArquivo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTipoArquivo.Location = New System.Drawing.Point(402, 3)
        Me.grpTipoArquivo.Name = "grpTipoArquivo"
        Me.grpTipoArquivo.Size = New System.Drawing.Size(235, 44)
        Me.grpTipoArquivo.TabIndex = 34
        Me.grpTipoArquivo.TabStop = False
        Me.grpTipoArquivo.Text = "Tipo Arquivo"
        '
        'chkDez
        '
        Me.chkDez.AutoSize = True
        Me.chkDez.BackColor = System.Drawing.SystemColors.Control
        Me.chkDez.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDez.Enabled = False
        Me.chkDez.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDez.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDez.Location = New System.Drawing.Point(168, 21)
        Me.chkDez.Name = "chkDez"
        Me.chkDez.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDez.Size = New System.Drawing.Size(48, 17)
        Me.chkDez.TabIndex = 15
        Me.chkDez.Text = "Dez."
        Me.chkDez.UseVisualStyleBackColor = False
        '
        'rdbMensal
        '
        Me.rdbMensal.AutoSize = True
        Me.rdbMensal.BackColor = System.Drawing.SystemColors.Control
        Me.rdbMensal.Checked = True
        Me.rdbMensal.Cursor = System.Windows.Forms.Cursors.Default
        Me.rdbMensal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbMensal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbMensal.Location = New System.Drawing.Point(99, 0)
        Me.rdbMensal.Name = "rdbMensal"
        Me.rdbMensal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rdbMensal.Size = New System.Drawing.Size(58, 17)
        Me.rdbMensal.TabIndex = 10
        Me.rdbMensal.TabStop = True
        Me.rdbMensal.Text = "Mensal"
        Me.rdbMensal.UseVisualStyleBackColor = False
        '
        'chkSet
        '
        Me.chkSet.AutoSize = True
        Me.chkSet.BackColor = System.Drawing.SystemColors.Control
        Me.chkSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSet.Enabled = False
        Me.chkSet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSet.Location = New System.Drawing.Point(116, 21)
        Me.chkSet.Name = "chkSet"
        Me.chkSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSet.Size = New System.Drawing.Size(46, 17)
        Me.chkSet.TabIndex = 14
        Me.chkSet.Text = "Set."
        Me.chkSet.UseVisualStyleBackColor = False
        '
        'rdbAnual
        '
        Me.rdbAnual.AutoSize = True
        Me.rdbAnual.BackColor = System.Drawing.SystemColors.Control
        Me.rdbAnual.Cursor = System.Windows.Forms.Cursors.Default
        Me.rdbAnual.Enabled = False
        Me.rdbAnual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbAnual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdbAnual.Location = New System.Drawing.Point(170, 0)
        Me.rdbAnual.Name = "rdbAnual"
        Me.rdbAnual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rdbAnual.Size = New System.Drawing.Size(52, 17)
        Me.rdbAnual.TabIndex = 11
        Me.rdbAnual.TabStop = True
        Me.rdbAnual.Text = "Anual"
        Me.rdbAnual.UseVisualStyleBackColor = False
        '
        'chkJun
        '
        Me.chkJun.AutoSize = True
        Me.chkJun.BackColor = System.Drawing.SystemColors.Control
        Me.chkJun.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkJun.Enabled = False
        Me.chkJun.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkJun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkJun.Location = New System.Drawing.Point(63, 21)
        Me.chkJun.Name = "chkJun"
        Me.chkJun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkJun.Size = New System.Drawing.Size(47, 17)
        Me.chkJun.TabIndex = 12
        Me.chkJun.Text = "Jun."
        Me.chkJun.UseVisualStyleBackColor = False
        '
        'chkMar
        '
        Me.chkMar.AutoSize = True
        Me.chkMar.BackColor = System.Drawing.SystemColors.Control
        Me.chkMar.Checked = True
        Me.chkMar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMar.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMar.Enabled = False
        Me.chkMar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMar.Location = New System.Drawing.Point(9, 21)
        Me.chkMar.Name = "chkMar"
        Me.chkMar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMar.Size = New System.Drawing.Size(48, 17)
        Me.chkMar.TabIndex = 13
        Me.chkMar.Text = "Mar."
        Me.chkMar.UseVisualStyleBackColor = False
        '
        'grpArquivo
        '
        Me.grpArquivo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpArquivo.Controls.Add(Me.cmdArquivo)
        Me.grpArquivo.Controls.Add(Me.txtArquivo)
        Me.grpArquivo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpArquivo.Location = New System.Drawing.Point(92, 3)
        Me.grpArquivo.Name = "grpArquivo"
        Me.grpArquivo.Size = New System.Drawing.Size(304, 45)
        Me.grpArquivo.TabIndex = 32
        Me.grpArquivo.TabStop = False
        Me.grpArquivo.Text = "Arquivo"
        '
        'cmdArquivo
        '
        Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
        Me.cmdArquivo.Location = New System.Drawing.Point(6, 16)
        Me.cmdArquivo.Name = "cmdArquivo"
        Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
        Me.cmdArquivo.TabIndex = 17
        Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdArquivo.UseVisualStyleBackColor = False
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(40, 16)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(258, 21)
        Me.txtArquivo.TabIndex = 18
        Me.txtArquivo.TabStop = False
        '
        'btnExportarExcel
        '
        Me.btnExportarExcel.BackColor = System.Drawing.SystemColors.Control
        Me.btnExportarExcel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExportarExcel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExportarExcel.Image = CType(resources.GetObject("btnExportarExcel.Image"), System.Drawing.Image)
        Me.btnExportarExcel.Location = New System.Drawing.Point(643, 3)
        Me.btnExportarExcel.MaximumSize = New System.Drawing.Size(45, 45)
        Me.btnExportarExcel.MinimumSize = New System.Drawing.Size(45, 45)
        Me.btnExportarExcel.Name = "btnExportarExcel"
        Me.btnExportarExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExportarExcel.Size = New System.Drawing.Size(45, 45)
        Me.btnExportarExcel.TabIndex = 5
        Me.btnExportarExcel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExportarExcel.UseVisualStyleBackColor = False
        '
        'tlpUltimaLinha
        '
        Me.tlpUltimaLinha.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tlpUltimaLinha.AutoSize = True
        Me.tlpUltimaLinha.ColumnCount = 3
        Me.tlpUltimaLinha.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpUltimaLinha.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpUltimaLinha.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpUltimaLinha.Controls.Add(Me.lblBeneficio, 0, 0)
        Me.tlpUltimaLinha.Controls.Add(Me.lblQtdSemCodFam, 1, 0)
        Me.tlpUltimaLinha.Location = New System.Drawing.Point(3, 198)
        Me.tlpUltimaLinha.MaximumSize = New System.Drawing.Size(0, 22)
        Me.tlpUltimaLinha.MinimumSize = New System.Drawing.Size(737, 22)
        Me.tlpUltimaLinha.Name = "tlpUltimaLinha"
        Me.tlpUltimaLinha.RowCount = 1
        Me.tlpUltimaLinha.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpUltimaLinha.Size = New System.Drawing.Size(742, 22)
        Me.tlpUltimaLinha.TabIndex = 37
        '
        'lblBeneficio
        '
        Me.lblBeneficio.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblBeneficio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBeneficio.Location = New System.Drawing.Point(3, 4)
        Me.lblBeneficio.MaximumSize = New System.Drawing.Size(341, 13)
        Me.lblBeneficio.MinimumSize = New System.Drawing.Size(341, 13)
        Me.lblBeneficio.Name = "lblBeneficio"
        Me.lblBeneficio.Size = New System.Drawing.Size(341, 13)
        Me.lblBeneficio.TabIndex = 38
        Me.lblBeneficio.Text = "Qtde. Unid. Consumidoras sem Código Familiar ou Beneficio:"
        Me.lblBeneficio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblQtdSemCodFam
        '
        Me.lblQtdSemCodFam.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblQtdSemCodFam.AutoSize = True
        Me.lblQtdSemCodFam.BackColor = System.Drawing.Color.Transparent
        Me.lblQtdSemCodFam.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQtdSemCodFam.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtdSemCodFam.ForeColor = System.Drawing.Color.Black
        Me.lblQtdSemCodFam.Location = New System.Drawing.Point(350, 4)
        Me.lblQtdSemCodFam.Name = "lblQtdSemCodFam"
        Me.lblQtdSemCodFam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQtdSemCodFam.Size = New System.Drawing.Size(14, 13)
        Me.lblQtdSemCodFam.TabIndex = 1
        Me.lblQtdSemCodFam.Text = "0"
        Me.lblQtdSemCodFam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgvConsumidores
        '
        Me.dgvConsumidores.AllowUserToAddRows = False
        Me.dgvConsumidores.AllowUserToDeleteRows = False
        Me.dgvConsumidores.AllowUserToResizeColumns = False
        Me.dgvConsumidores.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvConsumidores.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvConsumidores.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvConsumidores.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvConsumidores.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvConsumidores.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvConsumidores.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvConsumidores.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvConsumidores.Location = New System.Drawing.Point(3, 60)
        Me.dgvConsumidores.MultiSelect = False
        Me.dgvConsumidores.Name = "dgvConsumidores"
        Me.dgvConsumidores.ReadOnly = True
        Me.dgvConsumidores.RowHeadersVisible = False
        Me.dgvConsumidores.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvConsumidores.RowTemplate.Height = 18
        Me.dgvConsumidores.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvConsumidores.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvConsumidores.ShowCellToolTips = False
        Me.dgvConsumidores.Size = New System.Drawing.Size(742, 101)
        Me.dgvConsumidores.TabIndex = 38
        '
        'tlpBarraProgresso
        '
        Me.tlpBarraProgresso.ColumnCount = 2
        Me.tlpBarraProgresso.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBarraProgresso.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpBarraProgresso.Controls.Add(Me.ProgressBar, 0, 1)
        Me.tlpBarraProgresso.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBarraProgresso.Location = New System.Drawing.Point(3, 167)
        Me.tlpBarraProgresso.MaximumSize = New System.Drawing.Size(0, 25)
        Me.tlpBarraProgresso.MinimumSize = New System.Drawing.Size(696, 25)
        Me.tlpBarraProgresso.Name = "tlpBarraProgresso"
        Me.tlpBarraProgresso.RowCount = 2
        Me.tlpBarraProgresso.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBarraProgresso.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpBarraProgresso.Size = New System.Drawing.Size(742, 25)
        Me.tlpBarraProgresso.TabIndex = 37
        '
        'ProgressBar
        '
        Me.ProgressBar.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ProgressBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBar.Location = New System.Drawing.Point(3, 3)
        Me.ProgressBar.MarqueeAnimationSpeed = 0
        Me.ProgressBar.MaximumSize = New System.Drawing.Size(0, 17)
        Me.ProgressBar.MinimumSize = New System.Drawing.Size(602, 17)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(736, 17)
        Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar.TabIndex = 20
        '
        'frmEmissaoTseeDmr_v2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(784, 324)
        Me.Controls.Add(Me.group_principal)
        Me.Controls.Add(Me.panelHeader)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(800, 220)
        Me.Name = "frmEmissaoTseeDmr_v2"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emissão TSEE DMR"
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.group_principal.ResumeLayout(False)
        Me.tlpPrincipal.ResumeLayout(False)
        Me.tlpPrincipal.PerformLayout()
        Me.tlpPrimeiraLinha.ResumeLayout(False)
        Me.grpMesAno.ResumeLayout(False)
        Me.grpTipoArquivo.ResumeLayout(False)
        Me.grpTipoArquivo.PerformLayout()
        Me.grpArquivo.ResumeLayout(False)
        Me.grpArquivo.PerformLayout()
        Me.tlpUltimaLinha.ResumeLayout(False)
        Me.tlpUltimaLinha.PerformLayout()
        CType(Me.dgvConsumidores, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpBarraProgresso.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
