Partial Class frmRelInadimplencia_Covid
    Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer"

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelInadimplencia_Covid))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
        Me.dtpMesAnoInicial = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_4 = New System.Windows.Forms.Label
        Me._lblAux_3 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.dtpDiaMesAnoInicial = New System.Windows.Forms.DateTimePicker
        Me.dtpDiaMesAno = New System.Windows.Forms.DateTimePicker
        Me._lblAux_1 = New System.Windows.Forms.Label
        Me._lblAux_0 = New System.Windows.Forms.Label
        Me.txtDir = New System.Windows.Forms.TextBox
        Me.txtVersao = New System.Windows.Forms.TextBox
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox
        Me.opbCSV = New System.Windows.Forms.RadioButton
        Me.opbXML = New System.Windows.Forms.RadioButton
        Me.cmdExporta = New System.Windows.Forms.Button
        Me.txtArquivo = New System.Windows.Forms.TextBox
        Me.cmdArquivo = New System.Windows.Forms.Button
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox
        Me.chkConsumoProprio = New System.Windows.Forms.CheckBox
        Me.chkLivres = New System.Windows.Forms.CheckBox
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox
        Me.opbIrrecuperaveis = New System.Windows.Forms.RadioButton
        Me.opbInadimplencia = New System.Windows.Forms.RadioButton
        Me.lsvMeses = New System.Windows.Forms.ListView
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.cmdImprimir = New System.Windows.Forms.Button
        Me.cmdProcessar = New System.Windows.Forms.Button
        Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid
        Me.mfgFaturado = New AxMSFlexGridLib.AxMSFlexGrid
        Me.mfgAberto = New AxMSFlexGridLib.AxMSFlexGrid
        Me._ProgressBar_1 = New System.Windows.Forms.ProgressBar
        Me._ProgressBar_0 = New System.Windows.Forms.ProgressBar
        Me.lblInfo1 = New System.Windows.Forms.Label
        Me._lblAux_6 = New System.Windows.Forms.Label
        Me.lblVersao = New System.Windows.Forms.Label
        Me._lblAux_5 = New System.Windows.Forms.Label
        Me._lblPerc_1 = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me._lblPerc_0 = New System.Windows.Forms.Label
        Me.ProgressBar = New Microsoft.VisualBasic.Compatibility.VB6.ProgressBarArray(Me.components)
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblPerc = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me._fmeAux_2.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mfgFaturado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mfgAberto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPerc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.dtpMesAno)
        Me.Frame2.Controls.Add(Me.dtpMesAnoInicial)
        Me.Frame2.Controls.Add(Me._lblAux_4)
        Me.Frame2.Controls.Add(Me._lblAux_3)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(168, 10)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(153, 100)
        Me.Frame2.TabIndex = 36
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Periodo Mensal"
        '
        'dtpMesAno
        '
        Me.dtpMesAno.Location = New System.Drawing.Point(47, 58)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(88, 20)
        Me.dtpMesAno.TabIndex = 4
        '
        'dtpMesAnoInicial
        '
        Me.dtpMesAnoInicial.Location = New System.Drawing.Point(46, 31)
        Me.dtpMesAnoInicial.Name = "dtpMesAnoInicial"
        Me.dtpMesAnoInicial.Size = New System.Drawing.Size(88, 20)
        Me.dtpMesAnoInicial.TabIndex = 3
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(16, 32)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(41, 14)
        Me._lblAux_4.TabIndex = 38
        Me._lblAux_4.Text = "Inicial:"
        Me._lblAux_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(15, 59)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(35, 14)
        Me._lblAux_3.TabIndex = 37
        Me._lblAux_3.Text = "Final:"
        Me._lblAux_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.dtpDiaMesAnoInicial)
        Me.Frame1.Controls.Add(Me.dtpDiaMesAno)
        Me.Frame1.Controls.Add(Me._lblAux_1)
        Me.Frame1.Controls.Add(Me._lblAux_0)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(9, 9)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(153, 100)
        Me.Frame1.TabIndex = 33
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Periodo por Dia"
        '
        'dtpDiaMesAnoInicial
        '
        Me.dtpDiaMesAnoInicial.Location = New System.Drawing.Point(48, 30)
        Me.dtpDiaMesAnoInicial.Name = "dtpDiaMesAnoInicial"
        Me.dtpDiaMesAnoInicial.Size = New System.Drawing.Size(88, 20)
        Me.dtpDiaMesAnoInicial.TabIndex = 0
        '
        'dtpDiaMesAno
        '
        Me.dtpDiaMesAno.Location = New System.Drawing.Point(47, 58)
        Me.dtpDiaMesAno.Name = "dtpDiaMesAno"
        Me.dtpDiaMesAno.Size = New System.Drawing.Size(88, 20)
        Me.dtpDiaMesAno.TabIndex = 1
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(15, 59)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(35, 14)
        Me._lblAux_1.TabIndex = 35
        Me._lblAux_1.Text = "Final:"
        Me._lblAux_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(16, 32)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(41, 14)
        Me._lblAux_0.TabIndex = 34
        Me._lblAux_0.Text = "Inicial:"
        Me._lblAux_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtDir
        '
        Me.txtDir.AcceptsReturn = True
        Me.txtDir.BackColor = System.Drawing.SystemColors.Control
        Me.txtDir.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDir.Location = New System.Drawing.Point(76, 130)
        Me.txtDir.MaxLength = 0
        Me.txtDir.Name = "txtDir"
        Me.txtDir.ReadOnly = True
        Me.txtDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDir.Size = New System.Drawing.Size(499, 21)
        Me.txtDir.TabIndex = 31
        '
        'txtVersao
        '
        Me.txtVersao.AcceptsReturn = True
        Me.txtVersao.BackColor = System.Drawing.SystemColors.Window
        Me.txtVersao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVersao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVersao.Location = New System.Drawing.Point(533, 151)
        Me.txtVersao.MaxLength = 2
        Me.txtVersao.Name = "txtVersao"
        Me.txtVersao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVersao.Size = New System.Drawing.Size(42, 21)
        Me.txtVersao.TabIndex = 22
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.opbCSV)
        Me._fmeAux_2.Controls.Add(Me.opbXML)
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(843, -4)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(107, 25)
        Me._fmeAux_2.TabIndex = 12
        Me._fmeAux_2.TabStop = False
        '
        'opbCSV
        '
        Me.opbCSV.BackColor = System.Drawing.SystemColors.Control
        Me.opbCSV.Checked = True
        Me.opbCSV.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbCSV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbCSV.Location = New System.Drawing.Point(52, 9)
        Me.opbCSV.Name = "opbCSV"
        Me.opbCSV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbCSV.Size = New System.Drawing.Size(40, 13)
        Me.opbCSV.TabIndex = 14
        Me.opbCSV.TabStop = True
        Me.opbCSV.Text = "CSV"
        Me.opbCSV.UseVisualStyleBackColor = False
        '
        'opbXML
        '
        Me.opbXML.BackColor = System.Drawing.SystemColors.Control
        Me.opbXML.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbXML.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbXML.Location = New System.Drawing.Point(5, 9)
        Me.opbXML.Name = "opbXML"
        Me.opbXML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbXML.Size = New System.Drawing.Size(40, 13)
        Me.opbXML.TabIndex = 13
        Me.opbXML.TabStop = True
        Me.opbXML.Text = "XML"
        Me.opbXML.UseVisualStyleBackColor = False
        Me.opbXML.Visible = False
        '
        'cmdExporta
        '
        Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExporta.Image = CType(resources.GetObject("cmdExporta.Image"), System.Drawing.Image)
        Me.cmdExporta.Location = New System.Drawing.Point(422, 22)
        Me.cmdExporta.Name = "cmdExporta"
        Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExporta.Size = New System.Drawing.Size(73, 57)
        Me.cmdExporta.TabIndex = 23
        Me.cmdExporta.Text = "&Exportar"
        Me.cmdExporta.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExporta.UseVisualStyleBackColor = False
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(76, 151)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(413, 21)
        Me.txtArquivo.TabIndex = 20
        Me.txtArquivo.TabStop = False
        '
        'cmdArquivo
        '
        Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
        Me.cmdArquivo.Location = New System.Drawing.Point(47, 136)
        Me.cmdArquivo.Name = "cmdArquivo"
        Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
        Me.cmdArquivo.TabIndex = 19
        Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdArquivo.UseVisualStyleBackColor = False
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.chkConsumoProprio)
        Me._fmeAux_1.Controls.Add(Me.chkLivres)
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(641, 3)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(252, 25)
        Me._fmeAux_1.TabIndex = 9
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Visible = False
        '
        'chkConsumoProprio
        '
        Me.chkConsumoProprio.BackColor = System.Drawing.SystemColors.Control
        Me.chkConsumoProprio.Checked = True
        Me.chkConsumoProprio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkConsumoProprio.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkConsumoProprio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkConsumoProprio.Location = New System.Drawing.Point(137, 9)
        Me.chkConsumoProprio.Name = "chkConsumoProprio"
        Me.chkConsumoProprio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkConsumoProprio.Size = New System.Drawing.Size(104, 13)
        Me.chkConsumoProprio.TabIndex = 11
        Me.chkConsumoProprio.Text = "Consumo Próprio"
        Me.chkConsumoProprio.UseVisualStyleBackColor = False
        '
        'chkLivres
        '
        Me.chkLivres.BackColor = System.Drawing.SystemColors.Control
        Me.chkLivres.Checked = True
        Me.chkLivres.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLivres.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLivres.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLivres.Location = New System.Drawing.Point(24, 12)
        Me.chkLivres.Name = "chkLivres"
        Me.chkLivres.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLivres.Size = New System.Drawing.Size(146, 13)
        Me.chkLivres.TabIndex = 10
        Me.chkLivres.Text = "Consumidores Livres"
        Me.chkLivres.UseVisualStyleBackColor = False
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.opbIrrecuperaveis)
        Me._fmeAux_0.Controls.Add(Me.opbInadimplencia)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(642, 27)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(189, 25)
        Me._fmeAux_0.TabIndex = 6
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Visible = False
        '
        'opbIrrecuperaveis
        '
        Me.opbIrrecuperaveis.BackColor = System.Drawing.SystemColors.Control
        Me.opbIrrecuperaveis.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbIrrecuperaveis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbIrrecuperaveis.Location = New System.Drawing.Point(93, 9)
        Me.opbIrrecuperaveis.Name = "opbIrrecuperaveis"
        Me.opbIrrecuperaveis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbIrrecuperaveis.Size = New System.Drawing.Size(92, 13)
        Me.opbIrrecuperaveis.TabIndex = 8
        Me.opbIrrecuperaveis.TabStop = True
        Me.opbIrrecuperaveis.Text = "Irrecuperáveis"
        Me.opbIrrecuperaveis.UseVisualStyleBackColor = False
        '
        'opbInadimplencia
        '
        Me.opbInadimplencia.BackColor = System.Drawing.SystemColors.Control
        Me.opbInadimplencia.Checked = True
        Me.opbInadimplencia.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbInadimplencia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbInadimplencia.Location = New System.Drawing.Point(6, 9)
        Me.opbInadimplencia.Name = "opbInadimplencia"
        Me.opbInadimplencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbInadimplencia.Size = New System.Drawing.Size(87, 13)
        Me.opbInadimplencia.TabIndex = 7
        Me.opbInadimplencia.TabStop = True
        Me.opbInadimplencia.Text = "Inadimplência"
        Me.opbInadimplencia.UseVisualStyleBackColor = False
        '
        'lsvMeses
        '
        Me.lsvMeses.BackColor = System.Drawing.SystemColors.Window
        Me.lsvMeses.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lsvMeses.CheckBoxes = True
        Me.lsvMeses.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsvMeses.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsvMeses.HideSelection = False
        Me.lsvMeses.LabelWrap = False
        Me.lsvMeses.Location = New System.Drawing.Point(692, 33)
        Me.lsvMeses.Name = "lsvMeses"
        Me.lsvMeses.Size = New System.Drawing.Size(68, 217)
        Me.lsvMeses.TabIndex = 2
        Me.lsvMeses.UseCompatibleStateImageBehavior = False
        Me.lsvMeses.View = System.Windows.Forms.View.Details
        Me.lsvMeses.Visible = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.Location = New System.Drawing.Point(506, 21)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.TabIndex = 25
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
        Me.cmdImprimir.Location = New System.Drawing.Point(802, 469)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
        Me.cmdImprimir.TabIndex = 24
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Image = CType(resources.GetObject("cmdProcessar.Image"), System.Drawing.Image)
        Me.cmdProcessar.Location = New System.Drawing.Point(340, 23)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(73, 57)
        Me.cmdProcessar.TabIndex = 5
        Me.cmdProcessar.Text = "P&rocessar"
        Me.cmdProcessar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProcessar.UseVisualStyleBackColor = False
        '
        'mfgDados
        '
        Me.mfgDados.Location = New System.Drawing.Point(763, 22)
        Me.mfgDados.Name = "mfgDados"
        Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDados.Size = New System.Drawing.Size(187, 213)
        Me.mfgDados.TabIndex = 15
        Me.mfgDados.Visible = False
        '
        'mfgFaturado
        '
        Me.mfgFaturado.Location = New System.Drawing.Point(469, 239)
        Me.mfgFaturado.Name = "mfgFaturado"
        Me.mfgFaturado.OcxState = CType(resources.GetObject("mfgFaturado.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgFaturado.Size = New System.Drawing.Size(291, 213)
        Me.mfgFaturado.TabIndex = 16
        Me.mfgFaturado.Visible = False
        '
        'mfgAberto
        '
        Me.mfgAberto.Location = New System.Drawing.Point(772, 246)
        Me.mfgAberto.Name = "mfgAberto"
        Me.mfgAberto.OcxState = CType(resources.GetObject("mfgAberto.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgAberto.Size = New System.Drawing.Size(178, 213)
        Me.mfgAberto.TabIndex = 17
        Me.mfgAberto.Visible = False
        '
        '_ProgressBar_1
        '
        Me.ProgressBar.SetIndex(Me._ProgressBar_1, CType(1, Short))
        Me._ProgressBar_1.Location = New System.Drawing.Point(290, 176)
        Me._ProgressBar_1.Name = "_ProgressBar_1"
        Me._ProgressBar_1.Size = New System.Drawing.Size(243, 17)
        Me._ProgressBar_1.TabIndex = 29
        '
        '_ProgressBar_0
        '
        Me.ProgressBar.SetIndex(Me._ProgressBar_0, CType(0, Short))
        Me._ProgressBar_0.Location = New System.Drawing.Point(22, 242)
        Me._ProgressBar_0.Name = "_ProgressBar_0"
        Me._ProgressBar_0.Size = New System.Drawing.Size(243, 17)
        Me._ProgressBar_0.TabIndex = 26
        Me._ProgressBar_0.Visible = False
        '
        'lblInfo1
        '
        Me.lblInfo1.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo1.Location = New System.Drawing.Point(4, 176)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo1.Size = New System.Drawing.Size(284, 16)
        Me.lblInfo1.TabIndex = 39
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(7, 133)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(35, 13)
        Me._lblAux_6.TabIndex = 32
        Me._lblAux_6.Text = "Local:"
        '
        'lblVersao
        '
        Me.lblVersao.BackColor = System.Drawing.SystemColors.Control
        Me.lblVersao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVersao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVersao.Location = New System.Drawing.Point(494, 155)
        Me.lblVersao.Name = "lblVersao"
        Me.lblVersao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVersao.Size = New System.Drawing.Size(47, 11)
        Me.lblVersao.TabIndex = 21
        Me.lblVersao.Text = "Versão:"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(5, 154)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_5.TabIndex = 18
        Me._lblAux_5.Text = "Arquivo:"
        '
        '_lblPerc_1
        '
        Me._lblPerc_1.BackColor = System.Drawing.Color.Transparent
        Me._lblPerc_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPerc_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPerc_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPerc_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.SetIndex(Me._lblPerc_1, CType(1, Short))
        Me._lblPerc_1.Location = New System.Drawing.Point(532, 176)
        Me._lblPerc_1.Name = "_lblPerc_1"
        Me._lblPerc_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPerc_1.Size = New System.Drawing.Size(43, 17)
        Me._lblPerc_1.TabIndex = 30
        Me._lblPerc_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(4, 192)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(571, 17)
        Me.lblInfo.TabIndex = 28
        '
        '_lblPerc_0
        '
        Me._lblPerc_0.BackColor = System.Drawing.Color.Transparent
        Me._lblPerc_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPerc_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPerc_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPerc_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.SetIndex(Me._lblPerc_0, CType(0, Short))
        Me._lblPerc_0.Location = New System.Drawing.Point(246, 176)
        Me._lblPerc_0.Name = "_lblPerc_0"
        Me._lblPerc_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPerc_0.Size = New System.Drawing.Size(43, 17)
        Me._lblPerc_0.TabIndex = 27
        Me._lblPerc_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmRelInadimplencia_Covid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(935, 216)
        Me.ControlBox = False
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.txtDir)
        Me.Controls.Add(Me.txtVersao)
        Me.Controls.Add(Me._fmeAux_2)
        Me.Controls.Add(Me.cmdExporta)
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me.cmdArquivo)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me.lsvMeses)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me.mfgDados)
        Me.Controls.Add(Me.mfgFaturado)
        Me.Controls.Add(Me.mfgAberto)
        Me.Controls.Add(Me._ProgressBar_1)
        Me.Controls.Add(Me._ProgressBar_0)
        Me.Controls.Add(Me.lblInfo1)
        Me.Controls.Add(Me._lblAux_6)
        Me.Controls.Add(Me.lblVersao)
        Me.Controls.Add(Me._lblAux_5)
        Me.Controls.Add(Me._lblPerc_1)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me._lblPerc_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRelInadimplencia_Covid"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório de Inadimplência - Dados COVID 19"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_0.ResumeLayout(False)
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mfgFaturado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mfgAberto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPerc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
