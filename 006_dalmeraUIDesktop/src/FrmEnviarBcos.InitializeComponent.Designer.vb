Partial Class FrmEnviarBcos
    Inherits System.Windows.Forms.Form

#Region "Código gerado pelo Windows Form Designer "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEnviarBcos))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtMesAno = New System.Windows.Forms.TextBox()
        Me.cmbDiaVenc = New System.Windows.Forms.ComboBox()
        Me.chkMovtoExclui = New System.Windows.Forms.CheckBox()
        Me.cbProcessar = New System.Windows.Forms.Button()
        Me.cbSalvarArq = New System.Windows.Forms.Button()
        Me.cbxBanco = New System.Windows.Forms.ComboBox()
        Me.txtDir = New System.Windows.Forms.TextBox()
        Me.txtSequencial = New System.Windows.Forms.TextBox()
        Me.chkTrans = New System.Windows.Forms.CheckBox()
        Me.cmdGerar = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.lvRota = New System.Windows.Forms.ListView()
        Me.pgb = New System.Windows.Forms.ProgressBar()
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog()
        Me.lblZlc = New System.Windows.Forms.Label()
        Me._lblUCDados_13 = New System.Windows.Forms.Label()
        Me.lblQtde = New System.Windows.Forms.Label()
        Me.lblValorTotal = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.lblBanco = New System.Windows.Forms.Label()
        Me.lblArquivo = New System.Windows.Forms.Label()
        Me.lblSelecionarRota = New System.Windows.Forms.Label()
        Me.lblSequencial = New System.Windows.Forms.Label()
        Me.lblUCDados = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.chktodas = New System.Windows.Forms.CheckBox()
        Me.fbdBanco = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.lblTipoArquivo = New System.Windows.Forms.Label()
        Me.chkRota = New System.Windows.Forms.CheckBox()
        Me.optA = New System.Windows.Forms.RadioButton()
        Me.optB = New System.Windows.Forms.RadioButton()
        Me.chkXML = New System.Windows.Forms.CheckBox()
        Me.btnCanceladas = New System.Windows.Forms.Button()
        Me.chkBaixarTitulos = New System.Windows.Forms.CheckBox()
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.grpPrincipal = New dalmera.UI.Desktop.RoundRectGroupBox()
        Me.tlpPrincipal = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpPrincipal_Linha3 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpPrincipal_tlpLinha1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpPrincipal_tlpLinha1_tlpLinha5 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkMobile = New System.Windows.Forms.CheckBox()
        Me.tlpPrincipal_tlpLinha2 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpRota = New System.Windows.Forms.GroupBox()
        Me.tlpPrincipal_tlpLinha2_tlpRota = New System.Windows.Forms.TableLayoutPanel()
        Me.grpPagasPorPix = New System.Windows.Forms.GroupBox()
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDataPagamento = New System.Windows.Forms.Label()
        Me.dtpDataPagamento = New System.Windows.Forms.DateTimePicker()
        Me.chkPagasPix = New System.Windows.Forms.CheckBox()
        CType(Me.lblUCDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrincipal.SuspendLayout()
        Me.tlpPrincipal.SuspendLayout()
        Me.tlpPrincipal_Linha3.SuspendLayout()
        Me.tlpPrincipal_tlpLinha1.SuspendLayout()
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.SuspendLayout()
        Me.tlpPrincipal_tlpLinha2.SuspendLayout()
        Me.grpRota.SuspendLayout()
        Me.tlpPrincipal_tlpLinha2_tlpRota.SuspendLayout()
        Me.grpPagasPorPix.SuspendLayout()
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.tlpPrincipal_tlpLinha1.SetColumnSpan(Me.txtConta, 2)
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(464, 86)
        Me.txtConta.MaxLength = 0
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(81, 21)
        Me.txtConta.TabIndex = 25
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(423, 86)
        Me.txtLivro.MaxLength = 0
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(35, 21)
        Me.txtLivro.TabIndex = 24
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(372, 86)
        Me.txtZona.MaxLength = 0
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(45, 21)
        Me.txtZona.TabIndex = 23
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMesAno
        '
        Me.txtMesAno.AcceptsReturn = True
        Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
        Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMesAno.Location = New System.Drawing.Point(103, 3)
        Me.txtMesAno.MaxLength = 7
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMesAno.Size = New System.Drawing.Size(65, 21)
        Me.txtMesAno.TabIndex = 21
        '
        'cmbDiaVenc
        '
        Me.cmbDiaVenc.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDiaVenc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDiaVenc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiaVenc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDiaVenc.Location = New System.Drawing.Point(232, 3)
        Me.cmbDiaVenc.Name = "cmbDiaVenc"
        Me.cmbDiaVenc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDiaVenc.Size = New System.Drawing.Size(55, 21)
        Me.cmbDiaVenc.Sorted = True
        Me.cmbDiaVenc.TabIndex = 20
        '
        'chkMovtoExclui
        '
        Me.chkMovtoExclui.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkMovtoExclui.BackColor = System.Drawing.SystemColors.Control
        Me.chkMovtoExclui.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMovtoExclui.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMovtoExclui.Location = New System.Drawing.Point(209, 3)
        Me.chkMovtoExclui.Name = "chkMovtoExclui"
        Me.chkMovtoExclui.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMovtoExclui.Size = New System.Drawing.Size(91, 20)
        Me.chkMovtoExclui.TabIndex = 9
        Me.chkMovtoExclui.Text = "Cancela Mov."
        Me.chkMovtoExclui.UseVisualStyleBackColor = False
        '
        'cbProcessar
        '
        Me.cbProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cbProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbProcessar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbProcessar.Location = New System.Drawing.Point(142, 3)
        Me.cbProcessar.Name = "cbProcessar"
        Me.cbProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbProcessar.Size = New System.Drawing.Size(391, 25)
        Me.cbProcessar.TabIndex = 10
        Me.cbProcessar.Text = "Buscar Rotas"
        Me.cbProcessar.UseVisualStyleBackColor = False
        '
        'cbSalvarArq
        '
        Me.cbSalvarArq.BackColor = System.Drawing.SystemColors.Control
        Me.cbSalvarArq.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbSalvarArq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbSalvarArq.Location = New System.Drawing.Point(517, 57)
        Me.cbSalvarArq.Name = "cbSalvarArq"
        Me.cbSalvarArq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbSalvarArq.Size = New System.Drawing.Size(28, 23)
        Me.cbSalvarArq.TabIndex = 5
        Me.cbSalvarArq.Text = "..."
        Me.cbSalvarArq.UseVisualStyleBackColor = False
        '
        'cbxBanco
        '
        Me.cbxBanco.BackColor = System.Drawing.SystemColors.Window
        Me.tlpPrincipal_tlpLinha1.SetColumnSpan(Me.cbxBanco, 9)
        Me.cbxBanco.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbxBanco.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbxBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxBanco.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbxBanco.Location = New System.Drawing.Point(103, 30)
        Me.cbxBanco.Name = "cbxBanco"
        Me.cbxBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbxBanco.Size = New System.Drawing.Size(442, 21)
        Me.cbxBanco.TabIndex = 2
        '
        'txtDir
        '
        Me.txtDir.AcceptsReturn = True
        Me.txtDir.BackColor = System.Drawing.SystemColors.Window
        Me.tlpPrincipal_tlpLinha1.SetColumnSpan(Me.txtDir, 8)
        Me.txtDir.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDir.Location = New System.Drawing.Point(103, 57)
        Me.txtDir.MaxLength = 0
        Me.txtDir.Name = "txtDir"
        Me.txtDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDir.Size = New System.Drawing.Size(408, 21)
        Me.txtDir.TabIndex = 4
        '
        'txtSequencial
        '
        Me.txtSequencial.AcceptsReturn = True
        Me.txtSequencial.BackColor = System.Drawing.SystemColors.Window
        Me.txtSequencial.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSequencial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSequencial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSequencial.Location = New System.Drawing.Point(103, 86)
        Me.txtSequencial.MaxLength = 0
        Me.txtSequencial.Name = "txtSequencial"
        Me.txtSequencial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSequencial.Size = New System.Drawing.Size(65, 21)
        Me.txtSequencial.TabIndex = 7
        Me.txtSequencial.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTrans
        '
        Me.chkTrans.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkTrans.BackColor = System.Drawing.SystemColors.Control
        Me.chkTrans.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTrans.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTrans.Location = New System.Drawing.Point(3, 4)
        Me.chkTrans.Name = "chkTrans"
        Me.chkTrans.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTrans.Size = New System.Drawing.Size(103, 17)
        Me.chkTrans.TabIndex = 8
        Me.chkTrans.Text = "Em faturamento"
        Me.chkTrans.UseVisualStyleBackColor = False
        '
        'cmdGerar
        '
        Me.cmdGerar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGerar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGerar.Enabled = False
        Me.cmdGerar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGerar.Location = New System.Drawing.Point(397, 3)
        Me.cmdGerar.Name = "cmdGerar"
        Me.cmdGerar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGerar.Size = New System.Drawing.Size(71, 25)
        Me.cmdGerar.TabIndex = 12
        Me.cmdGerar.Text = "&Exportar"
        Me.cmdGerar.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(474, 3)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(71, 25)
        Me.cmdFechar.TabIndex = 13
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'lvRota
        '
        Me.lvRota.BackColor = System.Drawing.SystemColors.Window
        Me.lvRota.CheckBoxes = True
        Me.tlpPrincipal_tlpLinha2_tlpRota.SetColumnSpan(Me.lvRota, 3)
        Me.lvRota.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvRota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvRota.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvRota.HideSelection = False
        Me.lvRota.LabelEdit = True
        Me.lvRota.LabelWrap = False
        Me.lvRota.Location = New System.Drawing.Point(3, 54)
        Me.lvRota.Name = "lvRota"
        Me.lvRota.Size = New System.Drawing.Size(530, 101)
        Me.lvRota.TabIndex = 11
        Me.lvRota.TabStop = False
        Me.lvRota.UseCompatibleStateImageBehavior = False
        Me.lvRota.View = System.Windows.Forms.View.List
        '
        'pgb
        '
        Me.pgb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pgb.Location = New System.Drawing.Point(3, 413)
        Me.pgb.Name = "pgb"
        Me.pgb.Size = New System.Drawing.Size(548, 14)
        Me.pgb.TabIndex = 15
        '
        'lblZlc
        '
        Me.lblZlc.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblZlc.BackColor = System.Drawing.SystemColors.Control
        Me.lblZlc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblZlc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZlc.Location = New System.Drawing.Point(333, 90)
        Me.lblZlc.Name = "lblZlc"
        Me.lblZlc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZlc.Size = New System.Drawing.Size(33, 13)
        Me.lblZlc.TabIndex = 26
        Me.lblZlc.Text = "Z.L.C:"
        '
        '_lblUCDados_13
        '
        Me._lblUCDados_13.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me._lblUCDados_13.AutoSize = True
        Me._lblUCDados_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblUCDados_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblUCDados_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUCDados.SetIndex(Me._lblUCDados_13, CType(13, Short))
        Me._lblUCDados_13.Location = New System.Drawing.Point(174, 7)
        Me._lblUCDados_13.Name = "_lblUCDados_13"
        Me._lblUCDados_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblUCDados_13.Size = New System.Drawing.Size(52, 13)
        Me._lblUCDados_13.TabIndex = 22
        Me._lblUCDados_13.Text = "Dia Venc:"
        '
        'lblQtde
        '
        Me.lblQtde.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblQtde.BackColor = System.Drawing.SystemColors.Control
        Me.lblQtde.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQtde.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQtde.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQtde.Location = New System.Drawing.Point(50, 6)
        Me.lblQtde.Name = "lblQtde"
        Me.lblQtde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQtde.Size = New System.Drawing.Size(74, 18)
        Me.lblQtde.TabIndex = 18
        Me.lblQtde.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblQtde.Visible = False
        '
        'lblValorTotal
        '
        Me.lblValorTotal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblValorTotal.BackColor = System.Drawing.SystemColors.Control
        Me.lblValorTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblValorTotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblValorTotal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValorTotal.Location = New System.Drawing.Point(130, 6)
        Me.lblValorTotal.Name = "lblValorTotal"
        Me.lblValorTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblValorTotal.Size = New System.Drawing.Size(74, 18)
        Me.lblValorTotal.TabIndex = 17
        Me.lblValorTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblValorTotal.Visible = False
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTotal.BackColor = System.Drawing.SystemColors.Control
        Me.lblTotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotal.Location = New System.Drawing.Point(3, 8)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotal.Size = New System.Drawing.Size(41, 14)
        Me.lblTotal.TabIndex = 16
        Me.lblTotal.Text = "Total:"
        Me.lblTotal.Visible = False
        '
        'lblMesAno
        '
        Me.lblMesAno.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblMesAno.AutoSize = True
        Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMesAno.Location = New System.Drawing.Point(44, 7)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMesAno.Size = New System.Drawing.Size(53, 13)
        Me.lblMesAno.TabIndex = 0
        Me.lblMesAno.Text = "Mês/Ano:"
        '
        'lblBanco
        '
        Me.lblBanco.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblBanco.AutoSize = True
        Me.lblBanco.BackColor = System.Drawing.SystemColors.Control
        Me.lblBanco.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBanco.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBanco.Location = New System.Drawing.Point(57, 34)
        Me.lblBanco.Name = "lblBanco"
        Me.lblBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBanco.Size = New System.Drawing.Size(40, 13)
        Me.lblBanco.TabIndex = 1
        Me.lblBanco.Text = "Banco:"
        '
        'lblArquivo
        '
        Me.lblArquivo.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblArquivo.AutoSize = True
        Me.lblArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.lblArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblArquivo.Location = New System.Drawing.Point(49, 62)
        Me.lblArquivo.Name = "lblArquivo"
        Me.lblArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblArquivo.Size = New System.Drawing.Size(48, 13)
        Me.lblArquivo.TabIndex = 3
        Me.lblArquivo.Text = "Arquivo:"
        '
        'lblSelecionarRota
        '
        Me.lblSelecionarRota.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSelecionarRota.AutoSize = True
        Me.lblSelecionarRota.BackColor = System.Drawing.SystemColors.Control
        Me.tlpPrincipal_tlpLinha2_tlpRota.SetColumnSpan(Me.lblSelecionarRota, 3)
        Me.lblSelecionarRota.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelecionarRota.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelecionarRota.Location = New System.Drawing.Point(3, 34)
        Me.lblSelecionarRota.Name = "lblSelecionarRota"
        Me.lblSelecionarRota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelecionarRota.Size = New System.Drawing.Size(98, 13)
        Me.lblSelecionarRota.TabIndex = 14
        Me.lblSelecionarRota.Text = "Selecione as rotas:"
        '
        'lblSequencial
        '
        Me.lblSequencial.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblSequencial.AutoSize = True
        Me.lblSequencial.BackColor = System.Drawing.SystemColors.Control
        Me.lblSequencial.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSequencial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSequencial.Location = New System.Drawing.Point(3, 90)
        Me.lblSequencial.Name = "lblSequencial"
        Me.lblSequencial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSequencial.Size = New System.Drawing.Size(94, 13)
        Me.lblSequencial.TabIndex = 6
        Me.lblSequencial.Text = "Último Sequencial:"
        '
        'chktodas
        '
        Me.chktodas.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chktodas.AutoSize = True
        Me.tlpPrincipal_tlpLinha2_tlpRota.SetColumnSpan(Me.chktodas, 3)
        Me.chktodas.Location = New System.Drawing.Point(3, 161)
        Me.chktodas.Name = "chktodas"
        Me.chktodas.Size = New System.Drawing.Size(147, 17)
        Me.chktodas.TabIndex = 27
        Me.chktodas.Text = "Selecionar todas as rotas"
        Me.chktodas.UseVisualStyleBackColor = True
        '
        'cmbTipo
        '
        Me.tlpPrincipal_tlpLinha1.SetColumnSpan(Me.cmbTipo, 3)
        Me.cmbTipo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Enabled = False
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Items.AddRange(New Object() {"Remessa débito", "Remessa boleto"})
        Me.cmbTipo.Location = New System.Drawing.Point(423, 3)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(122, 21)
        Me.cmbTipo.TabIndex = 28
        Me.cmbTipo.Visible = False
        '
        'lblTipo
        '
        Me.lblTipo.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTipo.AutoSize = True
        Me.lblTipo.BackColor = System.Drawing.SystemColors.Control
        Me.lblTipo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTipo.Enabled = False
        Me.lblTipo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTipo.Location = New System.Drawing.Point(386, 7)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTipo.Size = New System.Drawing.Size(31, 13)
        Me.lblTipo.TabIndex = 29
        Me.lblTipo.Text = "Tipo:"
        Me.lblTipo.Visible = False
        '
        'lblTipoArquivo
        '
        Me.lblTipoArquivo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTipoArquivo.AutoSize = True
        Me.tlpPrincipal_tlpLinha1.SetColumnSpan(Me.lblTipoArquivo, 2)
        Me.lblTipoArquivo.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoArquivo.Location = New System.Drawing.Point(293, 2)
        Me.lblTipoArquivo.Name = "lblTipoArquivo"
        Me.lblTipoArquivo.Size = New System.Drawing.Size(73, 23)
        Me.lblTipoArquivo.TabIndex = 30
        Me.lblTipoArquivo.Text = "Label4"
        '
        'chkRota
        '
        Me.chkRota.AutoSize = True
        Me.chkRota.Location = New System.Drawing.Point(6, 0)
        Me.chkRota.Name = "chkRota"
        Me.chkRota.Size = New System.Drawing.Size(68, 17)
        Me.chkRota.TabIndex = 31
        Me.chkRota.Text = "Por Rota"
        Me.chkRota.UseVisualStyleBackColor = True
        '
        'optA
        '
        Me.optA.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.optA.AutoSize = True
        Me.optA.Location = New System.Drawing.Point(3, 7)
        Me.optA.Name = "optA"
        Me.optA.Size = New System.Drawing.Size(64, 17)
        Me.optA.TabIndex = 32
        Me.optA.Text = "Grupo A"
        Me.optA.UseVisualStyleBackColor = True
        '
        'optB
        '
        Me.optB.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.optB.AutoSize = True
        Me.optB.Checked = True
        Me.optB.Location = New System.Drawing.Point(73, 7)
        Me.optB.Name = "optB"
        Me.optB.Size = New System.Drawing.Size(63, 17)
        Me.optB.TabIndex = 33
        Me.optB.TabStop = True
        Me.optB.Text = "Grupo B"
        Me.optB.UseVisualStyleBackColor = True
        '
        'chkXML
        '
        Me.chkXML.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkXML.AutoSize = True
        Me.chkXML.Location = New System.Drawing.Point(306, 4)
        Me.chkXML.Name = "chkXML"
        Me.chkXML.Size = New System.Drawing.Size(45, 17)
        Me.chkXML.TabIndex = 34
        Me.chkXML.Text = "XML"
        Me.chkXML.UseVisualStyleBackColor = True
        Me.chkXML.Visible = False
        '
        'btnCanceladas
        '
        Me.btnCanceladas.BackColor = System.Drawing.SystemColors.Control
        Me.btnCanceladas.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCanceladas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCanceladas.Location = New System.Drawing.Point(319, 3)
        Me.btnCanceladas.Name = "btnCanceladas"
        Me.btnCanceladas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCanceladas.Size = New System.Drawing.Size(72, 25)
        Me.btnCanceladas.TabIndex = 35
        Me.btnCanceladas.Text = "Canceladas"
        Me.btnCanceladas.UseVisualStyleBackColor = False
        Me.btnCanceladas.Visible = False
        '
        'chkBaixarTitulos
        '
        Me.chkBaixarTitulos.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkBaixarTitulos.BackColor = System.Drawing.SystemColors.Control
        Me.chkBaixarTitulos.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBaixarTitulos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBaixarTitulos.Location = New System.Drawing.Point(112, 3)
        Me.chkBaixarTitulos.Name = "chkBaixarTitulos"
        Me.chkBaixarTitulos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBaixarTitulos.Size = New System.Drawing.Size(91, 20)
        Me.chkBaixarTitulos.TabIndex = 36
        Me.chkBaixarTitulos.Text = "Baixar Titulos"
        Me.chkBaixarTitulos.UseVisualStyleBackColor = False
        Me.chkBaixarTitulos.Visible = False
        '
        'panelHeader
        '
        Me.panelHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelHeader.BackColor = System.Drawing.SystemColors.Control
        Me.panelHeader.BackgroundImage = CType(resources.GetObject("panelHeader.BackgroundImage"), System.Drawing.Image)
        Me.panelHeader.Controls.Add(Me.pbxHeader)
        Me.panelHeader.Controls.Add(Me.lblHeader)
        Me.panelHeader.Location = New System.Drawing.Point(0, 0)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(587, 56)
        Me.panelHeader.TabIndex = 37
        '
        'pbxHeader
        '
        Me.pbxHeader.BackColor = System.Drawing.Color.Transparent
        Me.pbxHeader.Image = My.Resources.Resources.banco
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
        Me.lblHeader.Size = New System.Drawing.Size(157, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Gerar Arquivos"
        '
        'grpPrincipal
        '
        Me.grpPrincipal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPrincipal.Controls.Add(Me.tlpPrincipal)
        Me.grpPrincipal.Location = New System.Drawing.Point(12, 62)
        Me.grpPrincipal.MinimumSize = New System.Drawing.Size(538, 300)
        Me.grpPrincipal.Name = "grpPrincipal"
        Me.grpPrincipal.Size = New System.Drawing.Size(560, 487)
        Me.grpPrincipal.TabIndex = 38
        Me.grpPrincipal.TabStop = False
        Me.grpPrincipal.Text = "RoundRectGroupBox1"
        '
        'tlpPrincipal
        '
        Me.tlpPrincipal.ColumnCount = 1
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.Controls.Add(Me.tlpPrincipal_Linha3, 0, 3)
        Me.tlpPrincipal.Controls.Add(Me.tlpPrincipal_tlpLinha1, 0, 0)
        Me.tlpPrincipal.Controls.Add(Me.pgb, 0, 2)
        Me.tlpPrincipal.Controls.Add(Me.tlpPrincipal_tlpLinha2, 0, 1)
        Me.tlpPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrincipal.Location = New System.Drawing.Point(3, 17)
        Me.tlpPrincipal.Name = "tlpPrincipal"
        Me.tlpPrincipal.RowCount = 4
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.Size = New System.Drawing.Size(554, 467)
        Me.tlpPrincipal.TabIndex = 0
        '
        'tlpPrincipal_Linha3
        '
        Me.tlpPrincipal_Linha3.ColumnCount = 7
        Me.tlpPrincipal_Linha3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_Linha3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_Linha3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_Linha3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal_Linha3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_Linha3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_Linha3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_Linha3.Controls.Add(Me.lblTotal, 0, 0)
        Me.tlpPrincipal_Linha3.Controls.Add(Me.cmdGerar, 5, 0)
        Me.tlpPrincipal_Linha3.Controls.Add(Me.lblQtde, 1, 0)
        Me.tlpPrincipal_Linha3.Controls.Add(Me.cmdFechar, 6, 0)
        Me.tlpPrincipal_Linha3.Controls.Add(Me.lblValorTotal, 2, 0)
        Me.tlpPrincipal_Linha3.Controls.Add(Me.btnCanceladas, 4, 0)
        Me.tlpPrincipal_Linha3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrincipal_Linha3.Location = New System.Drawing.Point(3, 433)
        Me.tlpPrincipal_Linha3.MaximumSize = New System.Drawing.Size(0, 31)
        Me.tlpPrincipal_Linha3.MinimumSize = New System.Drawing.Size(459, 31)
        Me.tlpPrincipal_Linha3.Name = "tlpPrincipal_Linha3"
        Me.tlpPrincipal_Linha3.RowCount = 1
        Me.tlpPrincipal_Linha3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal_Linha3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.tlpPrincipal_Linha3.Size = New System.Drawing.Size(548, 31)
        Me.tlpPrincipal_Linha3.TabIndex = 39
        '
        'tlpPrincipal_tlpLinha1
        '
        Me.tlpPrincipal_tlpLinha1.ColumnCount = 10
        Me.tlpPrincipal_tlpLinha1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal_tlpLinha1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.tlpPrincipal_tlpLinha1_tlpLinha5, 0, 4)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.lblMesAno, 0, 0)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.lblBanco, 0, 1)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.lblArquivo, 0, 2)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.lblSequencial, 0, 3)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.txtMesAno, 1, 0)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me._lblUCDados_13, 2, 0)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.cmbDiaVenc, 3, 0)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.lblTipoArquivo, 4, 0)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.cbxBanco, 1, 1)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.txtDir, 1, 2)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.txtSequencial, 1, 3)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.cmbTipo, 7, 0)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.lblTipo, 6, 0)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.txtConta, 8, 3)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.txtLivro, 7, 3)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.txtZona, 6, 3)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.lblZlc, 5, 3)
        Me.tlpPrincipal_tlpLinha1.Controls.Add(Me.cbSalvarArq, 9, 2)
        Me.tlpPrincipal_tlpLinha1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrincipal_tlpLinha1.Location = New System.Drawing.Point(3, 3)
        Me.tlpPrincipal_tlpLinha1.Name = "tlpPrincipal_tlpLinha1"
        Me.tlpPrincipal_tlpLinha1.RowCount = 5
        Me.tlpPrincipal_tlpLinha1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal_tlpLinha1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal_tlpLinha1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal_tlpLinha1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal_tlpLinha1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal_tlpLinha1.Size = New System.Drawing.Size(548, 140)
        Me.tlpPrincipal_tlpLinha1.TabIndex = 0
        '
        'tlpPrincipal_tlpLinha1_tlpLinha5
        '
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.ColumnCount = 5
        Me.tlpPrincipal_tlpLinha1.SetColumnSpan(Me.tlpPrincipal_tlpLinha1_tlpLinha5, 10)
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.Controls.Add(Me.chkTrans, 0, 0)
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.Controls.Add(Me.chkBaixarTitulos, 1, 0)
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.Controls.Add(Me.chkMovtoExclui, 2, 0)
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.Controls.Add(Me.chkXML, 3, 0)
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.Controls.Add(Me.chkMobile, 4, 0)
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.Location = New System.Drawing.Point(3, 113)
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.Name = "tlpPrincipal_tlpLinha1_tlpLinha5"
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.RowCount = 1
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.Size = New System.Drawing.Size(542, 24)
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.TabIndex = 39
        '
        'chkMobile
        '
        Me.chkMobile.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkMobile.AutoSize = True
        Me.chkMobile.Location = New System.Drawing.Point(357, 4)
        Me.chkMobile.Name = "chkMobile"
        Me.chkMobile.Size = New System.Drawing.Size(135, 17)
        Me.chkMobile.TabIndex = 37
        Me.chkMobile.Text = "Apenas Faturas Mobile"
        Me.chkMobile.UseVisualStyleBackColor = True
        '
        'tlpPrincipal_tlpLinha2
        '
        Me.tlpPrincipal_tlpLinha2.ColumnCount = 1
        Me.tlpPrincipal_tlpLinha2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal_tlpLinha2.Controls.Add(Me.grpRota, 0, 0)
        Me.tlpPrincipal_tlpLinha2.Controls.Add(Me.grpPagasPorPix, 0, 1)
        Me.tlpPrincipal_tlpLinha2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrincipal_tlpLinha2.Location = New System.Drawing.Point(3, 149)
        Me.tlpPrincipal_tlpLinha2.Name = "tlpPrincipal_tlpLinha2"
        Me.tlpPrincipal_tlpLinha2.RowCount = 2
        Me.tlpPrincipal_tlpLinha2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal_tlpLinha2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal_tlpLinha2.Size = New System.Drawing.Size(548, 258)
        Me.tlpPrincipal_tlpLinha2.TabIndex = 1
        '
        'grpRota
        '
        Me.grpRota.Controls.Add(Me.tlpPrincipal_tlpLinha2_tlpRota)
        Me.grpRota.Controls.Add(Me.chkRota)
        Me.grpRota.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpRota.Location = New System.Drawing.Point(3, 3)
        Me.grpRota.Name = "grpRota"
        Me.grpRota.Size = New System.Drawing.Size(542, 201)
        Me.grpRota.TabIndex = 0
        Me.grpRota.TabStop = False
        '
        'tlpPrincipal_tlpLinha2_tlpRota
        '
        Me.tlpPrincipal_tlpLinha2_tlpRota.ColumnCount = 3
        Me.tlpPrincipal_tlpLinha2_tlpRota.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha2_tlpRota.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha2_tlpRota.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal_tlpLinha2_tlpRota.Controls.Add(Me.optA, 0, 0)
        Me.tlpPrincipal_tlpLinha2_tlpRota.Controls.Add(Me.lvRota, 0, 2)
        Me.tlpPrincipal_tlpLinha2_tlpRota.Controls.Add(Me.optB, 1, 0)
        Me.tlpPrincipal_tlpLinha2_tlpRota.Controls.Add(Me.cbProcessar, 2, 0)
        Me.tlpPrincipal_tlpLinha2_tlpRota.Controls.Add(Me.chktodas, 0, 3)
        Me.tlpPrincipal_tlpLinha2_tlpRota.Controls.Add(Me.lblSelecionarRota, 0, 1)
        Me.tlpPrincipal_tlpLinha2_tlpRota.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrincipal_tlpLinha2_tlpRota.Location = New System.Drawing.Point(3, 17)
        Me.tlpPrincipal_tlpLinha2_tlpRota.Name = "tlpPrincipal_tlpLinha2_tlpRota"
        Me.tlpPrincipal_tlpLinha2_tlpRota.RowCount = 4
        Me.tlpPrincipal_tlpLinha2_tlpRota.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal_tlpLinha2_tlpRota.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpPrincipal_tlpLinha2_tlpRota.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal_tlpLinha2_tlpRota.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal_tlpLinha2_tlpRota.Size = New System.Drawing.Size(536, 181)
        Me.tlpPrincipal_tlpLinha2_tlpRota.TabIndex = 39
        '
        'grpPagasPorPix
        '
        Me.grpPagasPorPix.Controls.Add(Me.tlpPrincipal_tlpLinha2_tlpPagasPix)
        Me.grpPagasPorPix.Controls.Add(Me.chkPagasPix)
        Me.grpPagasPorPix.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpPagasPorPix.Location = New System.Drawing.Point(3, 210)
        Me.grpPagasPorPix.Name = "grpPagasPorPix"
        Me.grpPagasPorPix.Size = New System.Drawing.Size(542, 45)
        Me.grpPagasPorPix.TabIndex = 1
        Me.grpPagasPorPix.TabStop = False
        '
        'tlpPrincipal_tlpLinha2_tlpPagasPix
        '
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix.ColumnCount = 3
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix.Controls.Add(Me.lblDataPagamento, 0, 0)
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix.Controls.Add(Me.dtpDataPagamento, 1, 0)
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix.Location = New System.Drawing.Point(3, 17)
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix.Name = "tlpPrincipal_tlpLinha2_tlpPagasPix"
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix.RowCount = 1
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix.Size = New System.Drawing.Size(536, 25)
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix.TabIndex = 40
        '
        'lblDataPagamento
        '
        Me.lblDataPagamento.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblDataPagamento.AutoSize = True
        Me.lblDataPagamento.Location = New System.Drawing.Point(3, 7)
        Me.lblDataPagamento.Name = "lblDataPagamento"
        Me.lblDataPagamento.Size = New System.Drawing.Size(91, 13)
        Me.lblDataPagamento.TabIndex = 0
        Me.lblDataPagamento.Text = "Data Pagamento:"
        '
        'dtpDataPagamento
        '
        Me.dtpDataPagamento.CustomFormat = "dd/MM/yyyy"
        Me.dtpDataPagamento.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDataPagamento.Location = New System.Drawing.Point(100, 3)
        Me.dtpDataPagamento.Name = "dtpDataPagamento"
        Me.dtpDataPagamento.Size = New System.Drawing.Size(80, 21)
        Me.dtpDataPagamento.TabIndex = 1
        '
        'chkPagasPix
        '
        Me.chkPagasPix.AutoSize = True
        Me.chkPagasPix.Location = New System.Drawing.Point(6, 0)
        Me.chkPagasPix.Name = "chkPagasPix"
        Me.chkPagasPix.Size = New System.Drawing.Size(91, 17)
        Me.chkPagasPix.TabIndex = 39
        Me.chkPagasPix.Text = "Pagas Por Pix"
        Me.chkPagasPix.UseVisualStyleBackColor = True
        '
        'FrmEnviarBcos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdFechar
        Me.ClientSize = New System.Drawing.Size(584, 561)
        Me.Controls.Add(Me.grpPrincipal)
        Me.Controls.Add(Me.panelHeader)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(121, 99)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(600, 600)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 600)
        Me.Name = "FrmEnviarBcos"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gerar Arquivos"
        CType(Me.lblUCDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrincipal.ResumeLayout(False)
        Me.tlpPrincipal.ResumeLayout(False)
        Me.tlpPrincipal_Linha3.ResumeLayout(False)
        Me.tlpPrincipal_tlpLinha1.ResumeLayout(False)
        Me.tlpPrincipal_tlpLinha1.PerformLayout()
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.ResumeLayout(False)
        Me.tlpPrincipal_tlpLinha1_tlpLinha5.PerformLayout()
        Me.tlpPrincipal_tlpLinha2.ResumeLayout(False)
        Me.grpRota.ResumeLayout(False)
        Me.grpRota.PerformLayout()
        Me.tlpPrincipal_tlpLinha2_tlpRota.ResumeLayout(False)
        Me.tlpPrincipal_tlpLinha2_tlpRota.PerformLayout()
        Me.grpPagasPorPix.ResumeLayout(False)
        Me.grpPagasPorPix.PerformLayout()
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix.ResumeLayout(False)
        Me.tlpPrincipal_tlpLinha2_tlpPagasPix.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
