Partial Class frmRecArq
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecArq))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fmeDuplicidade = New System.Windows.Forms.GroupBox()
        Me.txtDpTax = New System.Windows.Forms.TextBox()
        Me.txtDpVlr = New System.Windows.Forms.TextBox()
        Me.txtDpReg = New System.Windows.Forms.TextBox()
        Me._lblAux_7 = New System.Windows.Forms.Label()
        Me._lblAux_6 = New System.Windows.Forms.Label()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
        Me.cmdBuscaDtPg = New System.Windows.Forms.Button()
        Me.cmbSeqArq = New System.Windows.Forms.ComboBox()
        Me.dtpArquivo = New System.Windows.Forms.DateTimePicker()
        Me.dtpPagto = New System.Windows.Forms.DateTimePicker()
        Me.cmdBuscaDtArq = New System.Windows.Forms.Button()
        Me._lblAux_29 = New System.Windows.Forms.Label()
        Me._lblAux_28 = New System.Windows.Forms.Label()
        Me._lblAux_27 = New System.Windows.Forms.Label()
        Me.cmdImpGeral = New System.Windows.Forms.Button()
        Me.fmePrevisto = New System.Windows.Forms.GroupBox()
        Me.txtPrDif = New System.Windows.Forms.TextBox()
        Me.txtPrTax = New System.Windows.Forms.TextBox()
        Me.txtPrVlr = New System.Windows.Forms.TextBox()
        Me.txtPrReg = New System.Windows.Forms.TextBox()
        Me._lblAux_31 = New System.Windows.Forms.Label()
        Me._lblAux_24 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me.fmeAguarde = New System.Windows.Forms.Panel()
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.lblAviso = New System.Windows.Forms.Label()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.fmeEstado = New System.Windows.Forms.GroupBox()
        Me.txtEsDif = New System.Windows.Forms.TextBox()
        Me.txtEsNecon = New System.Windows.Forms.TextBox()
        Me.txtEsReceb = New System.Windows.Forms.TextBox()
        Me.txtEsDevol = New System.Windows.Forms.TextBox()
        Me._lblAux_30 = New System.Windows.Forms.Label()
        Me._lblAux_11 = New System.Windows.Forms.Label()
        Me._lblAux_12 = New System.Windows.Forms.Label()
        Me._lblAux_13 = New System.Windows.Forms.Label()
        Me.fmeEfetivo = New System.Windows.Forms.GroupBox()
        Me.txtEfTax = New System.Windows.Forms.TextBox()
        Me.txtEfVlr = New System.Windows.Forms.TextBox()
        Me.txtEfReg = New System.Windows.Forms.TextBox()
        Me._lblAux_10 = New System.Windows.Forms.Label()
        Me._lblAux_9 = New System.Windows.Forms.Label()
        Me._lblAux_8 = New System.Windows.Forms.Label()
        Me.cmbBanco = New System.Windows.Forms.ComboBox()
        Me.txtMesAno = New System.Windows.Forms.TextBox()
        Me.cmdExec = New System.Windows.Forms.Button()
        Me.cmdAnalis = New System.Windows.Forms.Button()
        Me.cmdProcura = New System.Windows.Forms.Button()
        Me.txtArq = New System.Windows.Forms.TextBox()
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.fmeRecebido = New System.Windows.Forms.GroupBox()
        Me.txtReReg = New System.Windows.Forms.TextBox()
        Me.txtReVlr = New System.Windows.Forms.TextBox()
        Me.txtReTax = New System.Windows.Forms.TextBox()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me.fmeReserva = New System.Windows.Forms.GroupBox()
        Me.txtResTax = New System.Windows.Forms.TextBox()
        Me.txtResVlr = New System.Windows.Forms.TextBox()
        Me.txtResReg = New System.Windows.Forms.TextBox()
        Me._lblAux_20 = New System.Windows.Forms.Label()
        Me._lblAux_19 = New System.Windows.Forms.Label()
        Me._lblAux_18 = New System.Windows.Forms.Label()
        Me.fmeNaoDebitado = New System.Windows.Forms.GroupBox()
        Me.txtNdTax = New System.Windows.Forms.TextBox()
        Me.txtNdVlr = New System.Windows.Forms.TextBox()
        Me.txtNdReg = New System.Windows.Forms.TextBox()
        Me._lblAux_25 = New System.Windows.Forms.Label()
        Me._lblAux_17 = New System.Windows.Forms.Label()
        Me._lblAux_16 = New System.Windows.Forms.Label()
        Me.fmeDebitado = New System.Windows.Forms.GroupBox()
        Me.txtDbTax = New System.Windows.Forms.TextBox()
        Me.txtDbReg = New System.Windows.Forms.TextBox()
        Me.txtDbVlr = New System.Windows.Forms.TextBox()
        Me._lblAux_26 = New System.Windows.Forms.Label()
        Me._lblAux_15 = New System.Windows.Forms.Label()
        Me._lblAux_14 = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me._lblAux_21 = New System.Windows.Forms.Label()
        Me._lblAux_23 = New System.Windows.Forms.Label()
        Me._lblAux_22 = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fbdArrecadadores = New System.Windows.Forms.FolderBrowserDialog()
        Me.chkRemessaAntiga = New System.Windows.Forms.CheckBox()
        Me.chkDevolucao = New System.Windows.Forms.CheckBox()
        Me.chkAjustaDuplicidade = New System.Windows.Forms.CheckBox()
        Me.msgdup = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.txtseq = New System.Windows.Forms.TextBox()
        Me.fmeDuplicidade.SuspendLayout()
        Me._fmeAux_2.SuspendLayout()
        Me.fmePrevisto.SuspendLayout()
        Me.fmeAguarde.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        Me.fmeEstado.SuspendLayout()
        Me.fmeEfetivo.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmeRecebido.SuspendLayout()
        Me.fmeReserva.SuspendLayout()
        Me.fmeNaoDebitado.SuspendLayout()
        Me.fmeDebitado.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.msgdup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fmeDuplicidade
        '
        Me.fmeDuplicidade.BackColor = System.Drawing.SystemColors.Control
        Me.fmeDuplicidade.Controls.Add(Me.txtDpTax)
        Me.fmeDuplicidade.Controls.Add(Me.txtDpVlr)
        Me.fmeDuplicidade.Controls.Add(Me.txtDpReg)
        Me.fmeDuplicidade.Controls.Add(Me._lblAux_7)
        Me.fmeDuplicidade.Controls.Add(Me._lblAux_6)
        Me.fmeDuplicidade.Controls.Add(Me._lblAux_5)
        Me.fmeDuplicidade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeDuplicidade.Location = New System.Drawing.Point(497, 416)
        Me.fmeDuplicidade.Name = "fmeDuplicidade"
        Me.fmeDuplicidade.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeDuplicidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeDuplicidade.Size = New System.Drawing.Size(163, 97)
        Me.fmeDuplicidade.TabIndex = 49
        Me.fmeDuplicidade.TabStop = False
        Me.fmeDuplicidade.Text = "Duplicidades"
        '
        'txtDpTax
        '
        Me.txtDpTax.AcceptsReturn = True
        Me.txtDpTax.BackColor = System.Drawing.SystemColors.Window
        Me.txtDpTax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDpTax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDpTax.Location = New System.Drawing.Point(64, 68)
        Me.txtDpTax.MaxLength = 0
        Me.txtDpTax.Name = "txtDpTax"
        Me.txtDpTax.ReadOnly = True
        Me.txtDpTax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDpTax.Size = New System.Drawing.Size(94, 21)
        Me.txtDpTax.TabIndex = 55
        Me.txtDpTax.Text = "0"
        Me.txtDpTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDpVlr
        '
        Me.txtDpVlr.AcceptsReturn = True
        Me.txtDpVlr.BackColor = System.Drawing.SystemColors.Window
        Me.txtDpVlr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDpVlr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDpVlr.Location = New System.Drawing.Point(64, 41)
        Me.txtDpVlr.MaxLength = 0
        Me.txtDpVlr.Name = "txtDpVlr"
        Me.txtDpVlr.ReadOnly = True
        Me.txtDpVlr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDpVlr.Size = New System.Drawing.Size(94, 21)
        Me.txtDpVlr.TabIndex = 53
        Me.txtDpVlr.Text = "0"
        Me.txtDpVlr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDpReg
        '
        Me.txtDpReg.AcceptsReturn = True
        Me.txtDpReg.BackColor = System.Drawing.SystemColors.Window
        Me.txtDpReg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDpReg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDpReg.Location = New System.Drawing.Point(64, 14)
        Me.txtDpReg.MaxLength = 0
        Me.txtDpReg.Name = "txtDpReg"
        Me.txtDpReg.ReadOnly = True
        Me.txtDpReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDpReg.Size = New System.Drawing.Size(94, 21)
        Me.txtDpReg.TabIndex = 51
        Me.txtDpReg.Text = "0"
        Me.txtDpReg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_7
        '
        Me._lblAux_7.AutoSize = True
        Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
        Me._lblAux_7.Location = New System.Drawing.Point(8, 72)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(61, 13)
        Me._lblAux_7.TabIndex = 54
        Me._lblAux_7.Text = "Total taxas"
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(8, 45)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(56, 13)
        Me._lblAux_6.TabIndex = 52
        Me._lblAux_6.Text = "Valor total"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(8, 18)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(52, 13)
        Me._lblAux_5.TabIndex = 50
        Me._lblAux_5.Text = "Registros"
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.cmdBuscaDtPg)
        Me._fmeAux_2.Controls.Add(Me.cmbSeqArq)
        Me._fmeAux_2.Controls.Add(Me.dtpArquivo)
        Me._fmeAux_2.Controls.Add(Me.dtpPagto)
        Me._fmeAux_2.Controls.Add(Me.cmdBuscaDtArq)
        Me._fmeAux_2.Controls.Add(Me._lblAux_29)
        Me._fmeAux_2.Controls.Add(Me._lblAux_28)
        Me._fmeAux_2.Controls.Add(Me._lblAux_27)
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(635, -1)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(190, 80)
        Me._fmeAux_2.TabIndex = 79
        Me._fmeAux_2.TabStop = False
        Me._fmeAux_2.Text = "Reeimpressão"
        '
        'cmdBuscaDtPg
        '
        Me.cmdBuscaDtPg.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscaDtPg.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBuscaDtPg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscaDtPg.Image = CType(resources.GetObject("cmdBuscaDtPg.Image"), System.Drawing.Image)
        Me.cmdBuscaDtPg.Location = New System.Drawing.Point(155, 31)
        Me.cmdBuscaDtPg.Name = "cmdBuscaDtPg"
        Me.cmdBuscaDtPg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBuscaDtPg.Size = New System.Drawing.Size(31, 24)
        Me.cmdBuscaDtPg.TabIndex = 85
        Me.cmdBuscaDtPg.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBuscaDtPg.UseVisualStyleBackColor = False
        '
        'cmbSeqArq
        '
        Me.cmbSeqArq.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSeqArq.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSeqArq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSeqArq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSeqArq.Location = New System.Drawing.Point(69, 56)
        Me.cmbSeqArq.Name = "cmbSeqArq"
        Me.cmbSeqArq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSeqArq.Size = New System.Drawing.Size(115, 21)
        Me.cmbSeqArq.TabIndex = 87
        '
        'dtpArquivo
        '
        Me.dtpArquivo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpArquivo.Location = New System.Drawing.Point(69, 10)
        Me.dtpArquivo.Name = "dtpArquivo"
        Me.dtpArquivo.Size = New System.Drawing.Size(81, 21)
        Me.dtpArquivo.TabIndex = 81
        '
        'dtpPagto
        '
        Me.dtpPagto.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPagto.Location = New System.Drawing.Point(69, 33)
        Me.dtpPagto.Name = "dtpPagto"
        Me.dtpPagto.Size = New System.Drawing.Size(81, 21)
        Me.dtpPagto.TabIndex = 84
        '
        'cmdBuscaDtArq
        '
        Me.cmdBuscaDtArq.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscaDtArq.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBuscaDtArq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscaDtArq.Image = CType(resources.GetObject("cmdBuscaDtArq.Image"), System.Drawing.Image)
        Me.cmdBuscaDtArq.Location = New System.Drawing.Point(155, 9)
        Me.cmdBuscaDtArq.Name = "cmdBuscaDtArq"
        Me.cmdBuscaDtArq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBuscaDtArq.Size = New System.Drawing.Size(31, 24)
        Me.cmdBuscaDtArq.TabIndex = 82
        Me.cmdBuscaDtArq.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBuscaDtArq.UseVisualStyleBackColor = False
        '
        '_lblAux_29
        '
        Me._lblAux_29.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_29.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_29, CType(29, Short))
        Me._lblAux_29.Location = New System.Drawing.Point(3, 35)
        Me._lblAux_29.Name = "_lblAux_29"
        Me._lblAux_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_29.Size = New System.Drawing.Size(65, 16)
        Me._lblAux_29.TabIndex = 83
        Me._lblAux_29.Text = "Data Pagto.:"
        '
        '_lblAux_28
        '
        Me._lblAux_28.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_28, CType(28, Short))
        Me._lblAux_28.Location = New System.Drawing.Point(3, 58)
        Me._lblAux_28.Name = "_lblAux_28"
        Me._lblAux_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_28.Size = New System.Drawing.Size(65, 16)
        Me._lblAux_28.TabIndex = 86
        Me._lblAux_28.Text = "Seq. Arq.:"
        '
        '_lblAux_27
        '
        Me._lblAux_27.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_27, CType(27, Short))
        Me._lblAux_27.Location = New System.Drawing.Point(3, 12)
        Me._lblAux_27.Name = "_lblAux_27"
        Me._lblAux_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_27.Size = New System.Drawing.Size(65, 16)
        Me._lblAux_27.TabIndex = 80
        Me._lblAux_27.Text = "Data Arq.:"
        '
        'cmdImpGeral
        '
        Me.cmdImpGeral.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImpGeral.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImpGeral.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImpGeral.Image = CType(resources.GetObject("cmdImpGeral.Image"), System.Drawing.Image)
        Me.cmdImpGeral.Location = New System.Drawing.Point(552, 5)
        Me.cmdImpGeral.Name = "cmdImpGeral"
        Me.cmdImpGeral.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImpGeral.Size = New System.Drawing.Size(81, 73)
        Me.cmdImpGeral.TabIndex = 78
        Me.cmdImpGeral.Text = "Imprimir "
        Me.cmdImpGeral.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdImpGeral.UseVisualStyleBackColor = False
        '
        'fmePrevisto
        '
        Me.fmePrevisto.BackColor = System.Drawing.SystemColors.Control
        Me.fmePrevisto.Controls.Add(Me.txtPrDif)
        Me.fmePrevisto.Controls.Add(Me.txtPrTax)
        Me.fmePrevisto.Controls.Add(Me.txtPrVlr)
        Me.fmePrevisto.Controls.Add(Me.txtPrReg)
        Me.fmePrevisto.Controls.Add(Me._lblAux_31)
        Me.fmePrevisto.Controls.Add(Me._lblAux_24)
        Me.fmePrevisto.Controls.Add(Me._lblAux_1)
        Me.fmePrevisto.Controls.Add(Me._lblAux_0)
        Me.fmePrevisto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmePrevisto.Location = New System.Drawing.Point(2, 416)
        Me.fmePrevisto.Name = "fmePrevisto"
        Me.fmePrevisto.Padding = New System.Windows.Forms.Padding(0)
        Me.fmePrevisto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmePrevisto.Size = New System.Drawing.Size(163, 97)
        Me.fmePrevisto.TabIndex = 12
        Me.fmePrevisto.TabStop = False
        Me.fmePrevisto.Text = "Previstos"
        '
        'txtPrDif
        '
        Me.txtPrDif.AcceptsReturn = True
        Me.txtPrDif.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrDif.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrDif.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrDif.Location = New System.Drawing.Point(64, 73)
        Me.txtPrDif.MaxLength = 0
        Me.txtPrDif.Name = "txtPrDif"
        Me.txtPrDif.ReadOnly = True
        Me.txtPrDif.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrDif.Size = New System.Drawing.Size(94, 21)
        Me.txtPrDif.TabIndex = 20
        Me.txtPrDif.Text = "0"
        Me.txtPrDif.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrTax
        '
        Me.txtPrTax.AcceptsReturn = True
        Me.txtPrTax.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrTax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrTax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrTax.Location = New System.Drawing.Point(64, 52)
        Me.txtPrTax.MaxLength = 0
        Me.txtPrTax.Name = "txtPrTax"
        Me.txtPrTax.ReadOnly = True
        Me.txtPrTax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrTax.Size = New System.Drawing.Size(94, 21)
        Me.txtPrTax.TabIndex = 18
        Me.txtPrTax.Text = "0"
        Me.txtPrTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrVlr
        '
        Me.txtPrVlr.AcceptsReturn = True
        Me.txtPrVlr.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrVlr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrVlr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrVlr.Location = New System.Drawing.Point(64, 31)
        Me.txtPrVlr.MaxLength = 0
        Me.txtPrVlr.Name = "txtPrVlr"
        Me.txtPrVlr.ReadOnly = True
        Me.txtPrVlr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrVlr.Size = New System.Drawing.Size(94, 21)
        Me.txtPrVlr.TabIndex = 16
        Me.txtPrVlr.Text = "0"
        Me.txtPrVlr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrReg
        '
        Me.txtPrReg.AcceptsReturn = True
        Me.txtPrReg.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrReg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrReg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrReg.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPrReg.Location = New System.Drawing.Point(64, 10)
        Me.txtPrReg.MaxLength = 0
        Me.txtPrReg.Name = "txtPrReg"
        Me.txtPrReg.ReadOnly = True
        Me.txtPrReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrReg.Size = New System.Drawing.Size(94, 21)
        Me.txtPrReg.TabIndex = 14
        Me.txtPrReg.Text = "0"
        Me.txtPrReg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_31
        '
        Me._lblAux_31.AutoSize = True
        Me._lblAux_31.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_31, CType(31, Short))
        Me._lblAux_31.Location = New System.Drawing.Point(8, 77)
        Me._lblAux_31.Name = "_lblAux_31"
        Me._lblAux_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_31.Size = New System.Drawing.Size(53, 13)
        Me._lblAux_31.TabIndex = 19
        Me._lblAux_31.Text = "Diferença"
        '
        '_lblAux_24
        '
        Me._lblAux_24.AutoSize = True
        Me._lblAux_24.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_24, CType(24, Short))
        Me._lblAux_24.Location = New System.Drawing.Point(8, 56)
        Me._lblAux_24.Name = "_lblAux_24"
        Me._lblAux_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_24.Size = New System.Drawing.Size(61, 13)
        Me._lblAux_24.TabIndex = 17
        Me._lblAux_24.Text = "Total taxas"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(8, 35)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(56, 13)
        Me._lblAux_1.TabIndex = 15
        Me._lblAux_1.Text = "Valor total"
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
        Me._lblAux_0.Size = New System.Drawing.Size(52, 13)
        Me._lblAux_0.TabIndex = 13
        Me._lblAux_0.Text = "Registros"
        '
        'fmeAguarde
        '
        Me.fmeAguarde.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.fmeAguarde.Controls.Add(Me._fmeAux_0)
        Me.fmeAguarde.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmeAguarde.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fmeAguarde.Location = New System.Drawing.Point(284, 656)
        Me.fmeAguarde.Name = "fmeAguarde"
        Me.fmeAguarde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeAguarde.Size = New System.Drawing.Size(386, 94)
        Me.fmeAguarde.TabIndex = 75
        Me.fmeAguarde.Text = "Frame1"
        Me.fmeAguarde.Visible = False
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.lblAviso)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(2, 21)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(382, 71)
        Me._fmeAux_0.TabIndex = 76
        Me._fmeAux_0.TabStop = False
        '
        'lblAviso
        '
        Me.lblAviso.BackColor = System.Drawing.SystemColors.Control
        Me.lblAviso.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAviso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAviso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAviso.Location = New System.Drawing.Point(6, 9)
        Me.lblAviso.Name = "lblAviso"
        Me.lblAviso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAviso.Size = New System.Drawing.Size(371, 57)
        Me.lblAviso.TabIndex = 77
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.Location = New System.Drawing.Point(910, 5)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(81, 71)
        Me.cmdFechar.TabIndex = 9
        Me.cmdFechar.Text = "Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(1, 530)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(948, 17)
        Me.ProgressBar.TabIndex = 73
        '
        'fmeEstado
        '
        Me.fmeEstado.BackColor = System.Drawing.SystemColors.Control
        Me.fmeEstado.Controls.Add(Me.txtEsDif)
        Me.fmeEstado.Controls.Add(Me.txtEsNecon)
        Me.fmeEstado.Controls.Add(Me.txtEsReceb)
        Me.fmeEstado.Controls.Add(Me.txtEsDevol)
        Me.fmeEstado.Controls.Add(Me._lblAux_30)
        Me.fmeEstado.Controls.Add(Me._lblAux_11)
        Me.fmeEstado.Controls.Add(Me._lblAux_12)
        Me.fmeEstado.Controls.Add(Me._lblAux_13)
        Me.fmeEstado.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeEstado.Location = New System.Drawing.Point(827, 416)
        Me.fmeEstado.Name = "fmeEstado"
        Me.fmeEstado.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeEstado.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeEstado.Size = New System.Drawing.Size(164, 97)
        Me.fmeEstado.TabIndex = 63
        Me.fmeEstado.TabStop = False
        Me.fmeEstado.Text = "Estado"
        '
        'txtEsDif
        '
        Me.txtEsDif.AcceptsReturn = True
        Me.txtEsDif.BackColor = System.Drawing.SystemColors.Window
        Me.txtEsDif.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEsDif.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEsDif.Location = New System.Drawing.Point(64, 73)
        Me.txtEsDif.MaxLength = 0
        Me.txtEsDif.Name = "txtEsDif"
        Me.txtEsDif.ReadOnly = True
        Me.txtEsDif.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEsDif.Size = New System.Drawing.Size(94, 21)
        Me.txtEsDif.TabIndex = 71
        Me.txtEsDif.Text = "0"
        Me.txtEsDif.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEsNecon
        '
        Me.txtEsNecon.AcceptsReturn = True
        Me.txtEsNecon.BackColor = System.Drawing.SystemColors.Window
        Me.txtEsNecon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEsNecon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEsNecon.Location = New System.Drawing.Point(64, 10)
        Me.txtEsNecon.MaxLength = 0
        Me.txtEsNecon.Name = "txtEsNecon"
        Me.txtEsNecon.ReadOnly = True
        Me.txtEsNecon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEsNecon.Size = New System.Drawing.Size(94, 21)
        Me.txtEsNecon.TabIndex = 65
        Me.txtEsNecon.Text = "0"
        Me.txtEsNecon.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEsReceb
        '
        Me.txtEsReceb.AcceptsReturn = True
        Me.txtEsReceb.BackColor = System.Drawing.SystemColors.Window
        Me.txtEsReceb.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEsReceb.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEsReceb.Location = New System.Drawing.Point(64, 31)
        Me.txtEsReceb.MaxLength = 0
        Me.txtEsReceb.Name = "txtEsReceb"
        Me.txtEsReceb.ReadOnly = True
        Me.txtEsReceb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEsReceb.Size = New System.Drawing.Size(94, 21)
        Me.txtEsReceb.TabIndex = 67
        Me.txtEsReceb.Text = "0"
        Me.txtEsReceb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEsDevol
        '
        Me.txtEsDevol.AcceptsReturn = True
        Me.txtEsDevol.BackColor = System.Drawing.SystemColors.Window
        Me.txtEsDevol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEsDevol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEsDevol.Location = New System.Drawing.Point(64, 52)
        Me.txtEsDevol.MaxLength = 0
        Me.txtEsDevol.Name = "txtEsDevol"
        Me.txtEsDevol.ReadOnly = True
        Me.txtEsDevol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEsDevol.Size = New System.Drawing.Size(94, 21)
        Me.txtEsDevol.TabIndex = 69
        Me.txtEsDevol.Text = "0"
        Me.txtEsDevol.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_30
        '
        Me._lblAux_30.AutoSize = True
        Me._lblAux_30.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_30.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_30, CType(30, Short))
        Me._lblAux_30.Location = New System.Drawing.Point(8, 77)
        Me._lblAux_30.Name = "_lblAux_30"
        Me._lblAux_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_30.Size = New System.Drawing.Size(53, 13)
        Me._lblAux_30.TabIndex = 70
        Me._lblAux_30.Text = "Diferença"
        '
        '_lblAux_11
        '
        Me._lblAux_11.AutoSize = True
        Me._lblAux_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
        Me._lblAux_11.Location = New System.Drawing.Point(8, 14)
        Me._lblAux_11.Name = "_lblAux_11"
        Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_11.Size = New System.Drawing.Size(50, 13)
        Me._lblAux_11.TabIndex = 64
        Me._lblAux_11.Text = "Não Enc."
        '
        '_lblAux_12
        '
        Me._lblAux_12.AutoSize = True
        Me._lblAux_12.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
        Me._lblAux_12.Location = New System.Drawing.Point(8, 35)
        Me._lblAux_12.Name = "_lblAux_12"
        Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_12.Size = New System.Drawing.Size(56, 13)
        Me._lblAux_12.TabIndex = 66
        Me._lblAux_12.Text = "Recebidos"
        '
        '_lblAux_13
        '
        Me._lblAux_13.AutoSize = True
        Me._lblAux_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
        Me._lblAux_13.Location = New System.Drawing.Point(8, 56)
        Me._lblAux_13.Name = "_lblAux_13"
        Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_13.Size = New System.Drawing.Size(62, 13)
        Me._lblAux_13.TabIndex = 68
        Me._lblAux_13.Text = "Devoluções"
        '
        'fmeEfetivo
        '
        Me.fmeEfetivo.BackColor = System.Drawing.SystemColors.Control
        Me.fmeEfetivo.Controls.Add(Me.txtEfTax)
        Me.fmeEfetivo.Controls.Add(Me.txtEfVlr)
        Me.fmeEfetivo.Controls.Add(Me.txtEfReg)
        Me.fmeEfetivo.Controls.Add(Me._lblAux_10)
        Me.fmeEfetivo.Controls.Add(Me._lblAux_9)
        Me.fmeEfetivo.Controls.Add(Me._lblAux_8)
        Me.fmeEfetivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeEfetivo.Location = New System.Drawing.Point(662, 416)
        Me.fmeEfetivo.Name = "fmeEfetivo"
        Me.fmeEfetivo.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeEfetivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeEfetivo.Size = New System.Drawing.Size(163, 97)
        Me.fmeEfetivo.TabIndex = 56
        Me.fmeEfetivo.TabStop = False
        Me.fmeEfetivo.Text = "Efetivos"
        '
        'txtEfTax
        '
        Me.txtEfTax.AcceptsReturn = True
        Me.txtEfTax.BackColor = System.Drawing.SystemColors.Window
        Me.txtEfTax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEfTax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEfTax.Location = New System.Drawing.Point(64, 68)
        Me.txtEfTax.MaxLength = 0
        Me.txtEfTax.Name = "txtEfTax"
        Me.txtEfTax.ReadOnly = True
        Me.txtEfTax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEfTax.Size = New System.Drawing.Size(94, 21)
        Me.txtEfTax.TabIndex = 62
        Me.txtEfTax.Text = "0"
        Me.txtEfTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEfVlr
        '
        Me.txtEfVlr.AcceptsReturn = True
        Me.txtEfVlr.BackColor = System.Drawing.SystemColors.Window
        Me.txtEfVlr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEfVlr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEfVlr.Location = New System.Drawing.Point(64, 41)
        Me.txtEfVlr.MaxLength = 0
        Me.txtEfVlr.Name = "txtEfVlr"
        Me.txtEfVlr.ReadOnly = True
        Me.txtEfVlr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEfVlr.Size = New System.Drawing.Size(94, 21)
        Me.txtEfVlr.TabIndex = 60
        Me.txtEfVlr.Text = "0"
        Me.txtEfVlr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEfReg
        '
        Me.txtEfReg.AcceptsReturn = True
        Me.txtEfReg.BackColor = System.Drawing.SystemColors.Window
        Me.txtEfReg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEfReg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEfReg.Location = New System.Drawing.Point(64, 14)
        Me.txtEfReg.MaxLength = 0
        Me.txtEfReg.Name = "txtEfReg"
        Me.txtEfReg.ReadOnly = True
        Me.txtEfReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEfReg.Size = New System.Drawing.Size(94, 21)
        Me.txtEfReg.TabIndex = 58
        Me.txtEfReg.Text = "0"
        Me.txtEfReg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_10
        '
        Me._lblAux_10.AutoSize = True
        Me._lblAux_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
        Me._lblAux_10.Location = New System.Drawing.Point(7, 72)
        Me._lblAux_10.Name = "_lblAux_10"
        Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_10.Size = New System.Drawing.Size(61, 13)
        Me._lblAux_10.TabIndex = 61
        Me._lblAux_10.Text = "Total taxas"
        '
        '_lblAux_9
        '
        Me._lblAux_9.AutoSize = True
        Me._lblAux_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
        Me._lblAux_9.Location = New System.Drawing.Point(8, 45)
        Me._lblAux_9.Name = "_lblAux_9"
        Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_9.Size = New System.Drawing.Size(56, 13)
        Me._lblAux_9.TabIndex = 59
        Me._lblAux_9.Text = "Valor total"
        '
        '_lblAux_8
        '
        Me._lblAux_8.AutoSize = True
        Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(8, 18)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(52, 13)
        Me._lblAux_8.TabIndex = 57
        Me._lblAux_8.Text = "Registros"
        '
        'cmbBanco
        '
        Me.cmbBanco.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBanco.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBanco.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBanco.Location = New System.Drawing.Point(64, 5)
        Me.cmbBanco.Name = "cmbBanco"
        Me.cmbBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbBanco.Size = New System.Drawing.Size(402, 21)
        Me.cmbBanco.TabIndex = 1
        '
        'txtMesAno
        '
        Me.txtMesAno.AcceptsReturn = True
        Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
        Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMesAno.Location = New System.Drawing.Point(64, 57)
        Me.txtMesAno.MaxLength = 0
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMesAno.Size = New System.Drawing.Size(57, 21)
        Me.txtMesAno.TabIndex = 6
        Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdExec
        '
        Me.cmdExec.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExec.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExec.Enabled = False
        Me.cmdExec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExec.Image = CType(resources.GetObject("cmdExec.Image"), System.Drawing.Image)
        Me.cmdExec.Location = New System.Drawing.Point(828, 5)
        Me.cmdExec.Name = "cmdExec"
        Me.cmdExec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExec.Size = New System.Drawing.Size(81, 71)
        Me.cmdExec.TabIndex = 8
        Me.cmdExec.Text = "Registrar"
        Me.cmdExec.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExec.UseVisualStyleBackColor = False
        '
        'cmdAnalis
        '
        Me.cmdAnalis.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAnalis.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAnalis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAnalis.Image = CType(resources.GetObject("cmdAnalis.Image"), System.Drawing.Image)
        Me.cmdAnalis.Location = New System.Drawing.Point(470, 5)
        Me.cmdAnalis.Name = "cmdAnalis"
        Me.cmdAnalis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAnalis.Size = New System.Drawing.Size(81, 73)
        Me.cmdAnalis.TabIndex = 7
        Me.cmdAnalis.Text = "Analisar"
        Me.cmdAnalis.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAnalis.UseVisualStyleBackColor = False
        '
        'cmdProcura
        '
        Me.cmdProcura.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcura.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcura.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcura.Image = CType(resources.GetObject("cmdProcura.Image"), System.Drawing.Image)
        Me.cmdProcura.Location = New System.Drawing.Point(434, 31)
        Me.cmdProcura.Name = "cmdProcura"
        Me.cmdProcura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcura.Size = New System.Drawing.Size(32, 24)
        Me.cmdProcura.TabIndex = 4
        Me.cmdProcura.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProcura.UseVisualStyleBackColor = False
        '
        'txtArq
        '
        Me.txtArq.AcceptsReturn = True
        Me.txtArq.BackColor = System.Drawing.SystemColors.Window
        Me.txtArq.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArq.Location = New System.Drawing.Point(64, 32)
        Me.txtArq.MaxLength = 0
        Me.txtArq.Name = "txtArq"
        Me.txtArq.ReadOnly = True
        Me.txtArq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArq.Size = New System.Drawing.Size(369, 21)
        Me.txtArq.TabIndex = 3
        Me.txtArq.TabStop = False
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.mfgDados)
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(2, 90)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(989, 320)
        Me._fmeAux_1.TabIndex = 10
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Dados análisados"
        '
        'mfgDados
        '
        Me.mfgDados.Location = New System.Drawing.Point(5, 17)
        Me.mfgDados.Name = "mfgDados"
        Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDados.Size = New System.Drawing.Size(981, 300)
        Me.mfgDados.TabIndex = 11
        '
        'fmeRecebido
        '
        Me.fmeRecebido.BackColor = System.Drawing.SystemColors.Control
        Me.fmeRecebido.Controls.Add(Me.txtReReg)
        Me.fmeRecebido.Controls.Add(Me.txtReVlr)
        Me.fmeRecebido.Controls.Add(Me.txtReTax)
        Me.fmeRecebido.Controls.Add(Me._lblAux_4)
        Me.fmeRecebido.Controls.Add(Me._lblAux_3)
        Me.fmeRecebido.Controls.Add(Me._lblAux_2)
        Me.fmeRecebido.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeRecebido.Location = New System.Drawing.Point(167, 416)
        Me.fmeRecebido.Name = "fmeRecebido"
        Me.fmeRecebido.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeRecebido.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeRecebido.Size = New System.Drawing.Size(164, 97)
        Me.fmeRecebido.TabIndex = 21
        Me.fmeRecebido.TabStop = False
        Me.fmeRecebido.Text = "Recebimentos"
        '
        'txtReReg
        '
        Me.txtReReg.AcceptsReturn = True
        Me.txtReReg.BackColor = System.Drawing.SystemColors.Window
        Me.txtReReg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReReg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReReg.Location = New System.Drawing.Point(64, 14)
        Me.txtReReg.MaxLength = 0
        Me.txtReReg.Name = "txtReReg"
        Me.txtReReg.ReadOnly = True
        Me.txtReReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReReg.Size = New System.Drawing.Size(94, 21)
        Me.txtReReg.TabIndex = 23
        Me.txtReReg.Text = "0"
        Me.txtReReg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtReVlr
        '
        Me.txtReVlr.AcceptsReturn = True
        Me.txtReVlr.BackColor = System.Drawing.SystemColors.Window
        Me.txtReVlr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReVlr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReVlr.Location = New System.Drawing.Point(64, 41)
        Me.txtReVlr.MaxLength = 0
        Me.txtReVlr.Name = "txtReVlr"
        Me.txtReVlr.ReadOnly = True
        Me.txtReVlr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReVlr.Size = New System.Drawing.Size(94, 21)
        Me.txtReVlr.TabIndex = 25
        Me.txtReVlr.Text = "0"
        Me.txtReVlr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtReTax
        '
        Me.txtReTax.AcceptsReturn = True
        Me.txtReTax.BackColor = System.Drawing.SystemColors.Window
        Me.txtReTax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReTax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReTax.Location = New System.Drawing.Point(64, 68)
        Me.txtReTax.MaxLength = 0
        Me.txtReTax.Name = "txtReTax"
        Me.txtReTax.ReadOnly = True
        Me.txtReTax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReTax.Size = New System.Drawing.Size(94, 21)
        Me.txtReTax.TabIndex = 27
        Me.txtReTax.Text = "0"
        Me.txtReTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(8, 72)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(61, 13)
        Me._lblAux_4.TabIndex = 26
        Me._lblAux_4.Text = "Total taxas"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(8, 45)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(56, 13)
        Me._lblAux_3.TabIndex = 24
        Me._lblAux_3.Text = "Valor total"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(8, 18)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(52, 13)
        Me._lblAux_2.TabIndex = 22
        Me._lblAux_2.Text = "Registros"
        '
        'fmeReserva
        '
        Me.fmeReserva.BackColor = System.Drawing.SystemColors.Control
        Me.fmeReserva.Controls.Add(Me.txtResTax)
        Me.fmeReserva.Controls.Add(Me.txtResVlr)
        Me.fmeReserva.Controls.Add(Me.txtResReg)
        Me.fmeReserva.Controls.Add(Me._lblAux_20)
        Me.fmeReserva.Controls.Add(Me._lblAux_19)
        Me.fmeReserva.Controls.Add(Me._lblAux_18)
        Me.fmeReserva.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeReserva.Location = New System.Drawing.Point(332, 416)
        Me.fmeReserva.Name = "fmeReserva"
        Me.fmeReserva.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeReserva.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeReserva.Size = New System.Drawing.Size(164, 97)
        Me.fmeReserva.TabIndex = 35
        Me.fmeReserva.TabStop = False
        Me.fmeReserva.Text = "Em Reserva/Judice"
        '
        'txtResTax
        '
        Me.txtResTax.AcceptsReturn = True
        Me.txtResTax.BackColor = System.Drawing.SystemColors.Window
        Me.txtResTax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResTax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtResTax.Location = New System.Drawing.Point(64, 68)
        Me.txtResTax.MaxLength = 0
        Me.txtResTax.Name = "txtResTax"
        Me.txtResTax.ReadOnly = True
        Me.txtResTax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResTax.Size = New System.Drawing.Size(94, 21)
        Me.txtResTax.TabIndex = 41
        Me.txtResTax.Text = "0"
        Me.txtResTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtResVlr
        '
        Me.txtResVlr.AcceptsReturn = True
        Me.txtResVlr.BackColor = System.Drawing.SystemColors.Window
        Me.txtResVlr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResVlr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtResVlr.Location = New System.Drawing.Point(64, 41)
        Me.txtResVlr.MaxLength = 0
        Me.txtResVlr.Name = "txtResVlr"
        Me.txtResVlr.ReadOnly = True
        Me.txtResVlr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResVlr.Size = New System.Drawing.Size(94, 21)
        Me.txtResVlr.TabIndex = 39
        Me.txtResVlr.Text = "0"
        Me.txtResVlr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtResReg
        '
        Me.txtResReg.AcceptsReturn = True
        Me.txtResReg.BackColor = System.Drawing.SystemColors.Window
        Me.txtResReg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResReg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtResReg.Location = New System.Drawing.Point(64, 14)
        Me.txtResReg.MaxLength = 0
        Me.txtResReg.Name = "txtResReg"
        Me.txtResReg.ReadOnly = True
        Me.txtResReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResReg.Size = New System.Drawing.Size(94, 21)
        Me.txtResReg.TabIndex = 37
        Me.txtResReg.Text = "0"
        Me.txtResReg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_20
        '
        Me._lblAux_20.AutoSize = True
        Me._lblAux_20.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_20, CType(20, Short))
        Me._lblAux_20.Location = New System.Drawing.Point(8, 72)
        Me._lblAux_20.Name = "_lblAux_20"
        Me._lblAux_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_20.Size = New System.Drawing.Size(61, 13)
        Me._lblAux_20.TabIndex = 40
        Me._lblAux_20.Text = "Total taxas"
        '
        '_lblAux_19
        '
        Me._lblAux_19.AutoSize = True
        Me._lblAux_19.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_19, CType(19, Short))
        Me._lblAux_19.Location = New System.Drawing.Point(8, 45)
        Me._lblAux_19.Name = "_lblAux_19"
        Me._lblAux_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_19.Size = New System.Drawing.Size(56, 13)
        Me._lblAux_19.TabIndex = 38
        Me._lblAux_19.Text = "Valor total"
        '
        '_lblAux_18
        '
        Me._lblAux_18.AutoSize = True
        Me._lblAux_18.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_18, CType(18, Short))
        Me._lblAux_18.Location = New System.Drawing.Point(8, 18)
        Me._lblAux_18.Name = "_lblAux_18"
        Me._lblAux_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_18.Size = New System.Drawing.Size(52, 13)
        Me._lblAux_18.TabIndex = 36
        Me._lblAux_18.Text = "Registros"
        '
        'fmeNaoDebitado
        '
        Me.fmeNaoDebitado.BackColor = System.Drawing.SystemColors.Control
        Me.fmeNaoDebitado.Controls.Add(Me.txtNdTax)
        Me.fmeNaoDebitado.Controls.Add(Me.txtNdVlr)
        Me.fmeNaoDebitado.Controls.Add(Me.txtNdReg)
        Me.fmeNaoDebitado.Controls.Add(Me._lblAux_25)
        Me.fmeNaoDebitado.Controls.Add(Me._lblAux_17)
        Me.fmeNaoDebitado.Controls.Add(Me._lblAux_16)
        Me.fmeNaoDebitado.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeNaoDebitado.Location = New System.Drawing.Point(332, 416)
        Me.fmeNaoDebitado.Name = "fmeNaoDebitado"
        Me.fmeNaoDebitado.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeNaoDebitado.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeNaoDebitado.Size = New System.Drawing.Size(163, 97)
        Me.fmeNaoDebitado.TabIndex = 42
        Me.fmeNaoDebitado.TabStop = False
        Me.fmeNaoDebitado.Text = "Não debitado"
        '
        'txtNdTax
        '
        Me.txtNdTax.AcceptsReturn = True
        Me.txtNdTax.BackColor = System.Drawing.SystemColors.Window
        Me.txtNdTax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNdTax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNdTax.Location = New System.Drawing.Point(64, 68)
        Me.txtNdTax.MaxLength = 0
        Me.txtNdTax.Name = "txtNdTax"
        Me.txtNdTax.ReadOnly = True
        Me.txtNdTax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNdTax.Size = New System.Drawing.Size(94, 21)
        Me.txtNdTax.TabIndex = 48
        Me.txtNdTax.Text = "0"
        Me.txtNdTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNdVlr
        '
        Me.txtNdVlr.AcceptsReturn = True
        Me.txtNdVlr.BackColor = System.Drawing.SystemColors.Window
        Me.txtNdVlr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNdVlr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNdVlr.Location = New System.Drawing.Point(64, 41)
        Me.txtNdVlr.MaxLength = 0
        Me.txtNdVlr.Name = "txtNdVlr"
        Me.txtNdVlr.ReadOnly = True
        Me.txtNdVlr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNdVlr.Size = New System.Drawing.Size(94, 21)
        Me.txtNdVlr.TabIndex = 46
        Me.txtNdVlr.Text = "0"
        Me.txtNdVlr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNdReg
        '
        Me.txtNdReg.AcceptsReturn = True
        Me.txtNdReg.BackColor = System.Drawing.SystemColors.Window
        Me.txtNdReg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNdReg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNdReg.Location = New System.Drawing.Point(65, 14)
        Me.txtNdReg.MaxLength = 0
        Me.txtNdReg.Name = "txtNdReg"
        Me.txtNdReg.ReadOnly = True
        Me.txtNdReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNdReg.Size = New System.Drawing.Size(94, 21)
        Me.txtNdReg.TabIndex = 44
        Me.txtNdReg.Text = "0"
        Me.txtNdReg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_25
        '
        Me._lblAux_25.AutoSize = True
        Me._lblAux_25.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_25, CType(25, Short))
        Me._lblAux_25.Location = New System.Drawing.Point(8, 72)
        Me._lblAux_25.Name = "_lblAux_25"
        Me._lblAux_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_25.Size = New System.Drawing.Size(61, 13)
        Me._lblAux_25.TabIndex = 47
        Me._lblAux_25.Text = "Total taxas"
        '
        '_lblAux_17
        '
        Me._lblAux_17.AutoSize = True
        Me._lblAux_17.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_17, CType(17, Short))
        Me._lblAux_17.Location = New System.Drawing.Point(8, 45)
        Me._lblAux_17.Name = "_lblAux_17"
        Me._lblAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_17.Size = New System.Drawing.Size(56, 13)
        Me._lblAux_17.TabIndex = 45
        Me._lblAux_17.Text = "Valor total"
        '
        '_lblAux_16
        '
        Me._lblAux_16.AutoSize = True
        Me._lblAux_16.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
        Me._lblAux_16.Location = New System.Drawing.Point(8, 18)
        Me._lblAux_16.Name = "_lblAux_16"
        Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_16.Size = New System.Drawing.Size(52, 13)
        Me._lblAux_16.TabIndex = 43
        Me._lblAux_16.Text = "Registros"
        '
        'fmeDebitado
        '
        Me.fmeDebitado.BackColor = System.Drawing.SystemColors.Control
        Me.fmeDebitado.Controls.Add(Me.txtDbTax)
        Me.fmeDebitado.Controls.Add(Me.txtDbReg)
        Me.fmeDebitado.Controls.Add(Me.txtDbVlr)
        Me.fmeDebitado.Controls.Add(Me._lblAux_26)
        Me.fmeDebitado.Controls.Add(Me._lblAux_15)
        Me.fmeDebitado.Controls.Add(Me._lblAux_14)
        Me.fmeDebitado.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeDebitado.Location = New System.Drawing.Point(167, 416)
        Me.fmeDebitado.Name = "fmeDebitado"
        Me.fmeDebitado.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeDebitado.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeDebitado.Size = New System.Drawing.Size(163, 97)
        Me.fmeDebitado.TabIndex = 28
        Me.fmeDebitado.TabStop = False
        Me.fmeDebitado.Text = "Debitado"
        '
        'txtDbTax
        '
        Me.txtDbTax.AcceptsReturn = True
        Me.txtDbTax.BackColor = System.Drawing.SystemColors.Window
        Me.txtDbTax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDbTax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDbTax.Location = New System.Drawing.Point(64, 68)
        Me.txtDbTax.MaxLength = 0
        Me.txtDbTax.Name = "txtDbTax"
        Me.txtDbTax.ReadOnly = True
        Me.txtDbTax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDbTax.Size = New System.Drawing.Size(94, 21)
        Me.txtDbTax.TabIndex = 34
        Me.txtDbTax.Text = "0"
        Me.txtDbTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDbReg
        '
        Me.txtDbReg.AcceptsReturn = True
        Me.txtDbReg.BackColor = System.Drawing.SystemColors.Window
        Me.txtDbReg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDbReg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDbReg.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDbReg.Location = New System.Drawing.Point(64, 14)
        Me.txtDbReg.MaxLength = 0
        Me.txtDbReg.Name = "txtDbReg"
        Me.txtDbReg.ReadOnly = True
        Me.txtDbReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDbReg.Size = New System.Drawing.Size(94, 21)
        Me.txtDbReg.TabIndex = 30
        Me.txtDbReg.Text = "0"
        Me.txtDbReg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDbVlr
        '
        Me.txtDbVlr.AcceptsReturn = True
        Me.txtDbVlr.BackColor = System.Drawing.SystemColors.Window
        Me.txtDbVlr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDbVlr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDbVlr.Location = New System.Drawing.Point(64, 41)
        Me.txtDbVlr.MaxLength = 0
        Me.txtDbVlr.Name = "txtDbVlr"
        Me.txtDbVlr.ReadOnly = True
        Me.txtDbVlr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDbVlr.Size = New System.Drawing.Size(94, 21)
        Me.txtDbVlr.TabIndex = 32
        Me.txtDbVlr.Text = "0"
        Me.txtDbVlr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_26
        '
        Me._lblAux_26.AutoSize = True
        Me._lblAux_26.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_26, CType(26, Short))
        Me._lblAux_26.Location = New System.Drawing.Point(8, 72)
        Me._lblAux_26.Name = "_lblAux_26"
        Me._lblAux_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_26.Size = New System.Drawing.Size(61, 13)
        Me._lblAux_26.TabIndex = 33
        Me._lblAux_26.Text = "Total taxas"
        '
        '_lblAux_15
        '
        Me._lblAux_15.AutoSize = True
        Me._lblAux_15.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
        Me._lblAux_15.Location = New System.Drawing.Point(8, 45)
        Me._lblAux_15.Name = "_lblAux_15"
        Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_15.Size = New System.Drawing.Size(56, 13)
        Me._lblAux_15.TabIndex = 31
        Me._lblAux_15.Text = "Valor total"
        '
        '_lblAux_14
        '
        Me._lblAux_14.AutoSize = True
        Me._lblAux_14.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
        Me._lblAux_14.Location = New System.Drawing.Point(8, 18)
        Me._lblAux_14.Name = "_lblAux_14"
        Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_14.Size = New System.Drawing.Size(52, 13)
        Me._lblAux_14.TabIndex = 29
        Me._lblAux_14.Text = "Registros"
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(2, 514)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(989, 17)
        Me.lblInfo.TabIndex = 72
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(948, 530)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 74
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblAux_21
        '
        Me._lblAux_21.AutoSize = True
        Me._lblAux_21.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_21, CType(21, Short))
        Me._lblAux_21.Location = New System.Drawing.Point(16, 9)
        Me._lblAux_21.Name = "_lblAux_21"
        Me._lblAux_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_21.Size = New System.Drawing.Size(40, 13)
        Me._lblAux_21.TabIndex = 0
        Me._lblAux_21.Text = "Banco:"
        '
        '_lblAux_23
        '
        Me._lblAux_23.AutoSize = True
        Me._lblAux_23.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_23, CType(23, Short))
        Me._lblAux_23.Location = New System.Drawing.Point(16, 61)
        Me._lblAux_23.Name = "_lblAux_23"
        Me._lblAux_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_23.Size = New System.Drawing.Size(53, 13)
        Me._lblAux_23.TabIndex = 5
        Me._lblAux_23.Text = "Mês/Ano:"
        '
        '_lblAux_22
        '
        Me._lblAux_22.AutoSize = True
        Me._lblAux_22.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_22, CType(22, Short))
        Me._lblAux_22.Location = New System.Drawing.Point(16, 36)
        Me._lblAux_22.Name = "_lblAux_22"
        Me._lblAux_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_22.Size = New System.Drawing.Size(44, 13)
        Me._lblAux_22.TabIndex = 2
        Me._lblAux_22.Text = "Arquivo"
        '
        'chkRemessaAntiga
        '
        Me.chkRemessaAntiga.AutoSize = True
        Me.chkRemessaAntiga.Enabled = False
        Me.chkRemessaAntiga.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRemessaAntiga.ForeColor = System.Drawing.Color.Red
        Me.chkRemessaAntiga.Location = New System.Drawing.Point(197, 59)
        Me.chkRemessaAntiga.Name = "chkRemessaAntiga"
        Me.chkRemessaAntiga.Size = New System.Drawing.Size(236, 17)
        Me.chkRemessaAntiga.TabIndex = 80
        Me.chkRemessaAntiga.Text = "Leitura de Arquivo de Retorno Antigo"
        Me.chkRemessaAntiga.UseVisualStyleBackColor = True
        '
        'chkDevolucao
        '
        Me.chkDevolucao.AutoSize = True
        Me.chkDevolucao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDevolucao.ForeColor = System.Drawing.Color.Red
        Me.chkDevolucao.Location = New System.Drawing.Point(838, 79)
        Me.chkDevolucao.Name = "chkDevolucao"
        Me.chkDevolucao.Size = New System.Drawing.Size(145, 17)
        Me.chkDevolucao.TabIndex = 81
        Me.chkDevolucao.Text = "Baixa sem devolução"
        Me.chkDevolucao.UseVisualStyleBackColor = True
        Me.chkDevolucao.Visible = False
        '
        'chkAjustaDuplicidade
        '
        Me.chkAjustaDuplicidade.AutoSize = True
        Me.chkAjustaDuplicidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAjustaDuplicidade.ForeColor = System.Drawing.Color.Blue
        Me.chkAjustaDuplicidade.Location = New System.Drawing.Point(552, 79)
        Me.chkAjustaDuplicidade.Name = "chkAjustaDuplicidade"
        Me.chkAjustaDuplicidade.Size = New System.Drawing.Size(243, 17)
        Me.chkAjustaDuplicidade.TabIndex = 82
        Me.chkAjustaDuplicidade.Text = "Ajuste de Pagamentos em Duplicidade"
        Me.chkAjustaDuplicidade.UseVisualStyleBackColor = True
        Me.chkAjustaDuplicidade.Visible = False
        '
        'msgdup
        '
        Me.msgdup.Location = New System.Drawing.Point(997, 11)
        Me.msgdup.Name = "msgdup"
        Me.msgdup.OcxState = CType(resources.GetObject("msgdup.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msgdup.Size = New System.Drawing.Size(84, 396)
        Me.msgdup.TabIndex = 83
        '
        'txtseq
        '
        Me.txtseq.Enabled = False
        Me.txtseq.Location = New System.Drawing.Point(127, 63)
        Me.txtseq.Name = "txtseq"
        Me.txtseq.Size = New System.Drawing.Size(63, 21)
        Me.txtseq.TabIndex = 84
        Me.txtseq.Visible = False
        '
        'frmRecArq
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(996, 549)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtseq)
        Me.Controls.Add(Me.msgdup)
        Me.Controls.Add(Me.chkAjustaDuplicidade)
        Me.Controls.Add(Me.chkDevolucao)
        Me.Controls.Add(Me.chkRemessaAntiga)
        Me.Controls.Add(Me.fmeDuplicidade)
        Me.Controls.Add(Me._fmeAux_2)
        Me.Controls.Add(Me.cmdImpGeral)
        Me.Controls.Add(Me.fmePrevisto)
        Me.Controls.Add(Me.fmeAguarde)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.fmeEstado)
        Me.Controls.Add(Me.fmeEfetivo)
        Me.Controls.Add(Me.cmbBanco)
        Me.Controls.Add(Me.txtMesAno)
        Me.Controls.Add(Me.cmdExec)
        Me.Controls.Add(Me.cmdAnalis)
        Me.Controls.Add(Me.cmdProcura)
        Me.Controls.Add(Me.txtArq)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me.fmeRecebido)
        Me.Controls.Add(Me.fmeReserva)
        Me.Controls.Add(Me.fmeNaoDebitado)
        Me.Controls.Add(Me.fmeDebitado)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me._lblAux_21)
        Me.Controls.Add(Me._lblAux_23)
        Me.Controls.Add(Me._lblAux_22)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(136, 116)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRecArq"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Débito em Conta"
        Me.fmeDuplicidade.ResumeLayout(False)
        Me.fmeDuplicidade.PerformLayout()
        Me._fmeAux_2.ResumeLayout(False)
        Me.fmePrevisto.ResumeLayout(False)
        Me.fmePrevisto.PerformLayout()
        Me.fmeAguarde.ResumeLayout(False)
        Me._fmeAux_0.ResumeLayout(False)
        Me.fmeEstado.ResumeLayout(False)
        Me.fmeEstado.PerformLayout()
        Me.fmeEfetivo.ResumeLayout(False)
        Me.fmeEfetivo.PerformLayout()
        Me._fmeAux_1.ResumeLayout(False)
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmeRecebido.ResumeLayout(False)
        Me.fmeRecebido.PerformLayout()
        Me.fmeReserva.ResumeLayout(False)
        Me.fmeReserva.PerformLayout()
        Me.fmeNaoDebitado.ResumeLayout(False)
        Me.fmeNaoDebitado.PerformLayout()
        Me.fmeDebitado.ResumeLayout(False)
        Me.fmeDebitado.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.msgdup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
