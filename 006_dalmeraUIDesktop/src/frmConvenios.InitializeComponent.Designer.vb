Partial Friend Class frmConvenios
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConvenios))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.fmeSelecao = New System.Windows.Forms.GroupBox()
		Me.cmdImprimir = New System.Windows.Forms.Button()
		Me._opbSelecao_3 = New System.Windows.Forms.RadioButton()
		Me._opbSelecao_2 = New System.Windows.Forms.RadioButton()
		Me._opbSelecao_1 = New System.Windows.Forms.RadioButton()
		Me._opbSelecao_0 = New System.Windows.Forms.RadioButton()
		Me.cmdSalvar = New System.Windows.Forms.Button()
		Me.cmdFechar = New System.Windows.Forms.Button()
		Me.fmeIndentificacao = New System.Windows.Forms.GroupBox()
		Me.lblSituacao = New System.Windows.Forms.Label()
		Me._lblAux_16 = New System.Windows.Forms.Label()
		Me._lblAux_15 = New System.Windows.Forms.Label()
		Me._lblAux_11 = New System.Windows.Forms.Label()
		Me._lblAux_9 = New System.Windows.Forms.Label()
		Me.lblQuadra = New System.Windows.Forms.Label()
		Me.lblCep = New System.Windows.Forms.Label()
		Me.lblDistrito = New System.Windows.Forms.Label()
		Me.lblUf = New System.Windows.Forms.Label()
		Me._lblAux_7 = New System.Windows.Forms.Label()
		Me._lblAux_14 = New System.Windows.Forms.Label()
		Me._lblAux_13 = New System.Windows.Forms.Label()
		Me._lblAux_12 = New System.Windows.Forms.Label()
		Me._lblAux_10 = New System.Windows.Forms.Label()
		Me._lblAux_8 = New System.Windows.Forms.Label()
		Me.lblIe = New System.Windows.Forms.Label()
		Me.lblRg = New System.Windows.Forms.Label()
		Me.lblCnj = New System.Windows.Forms.Label()
		Me.lblCpf = New System.Windows.Forms.Label()
		Me.lblLote = New System.Windows.Forms.Label()
		Me.lblComplement = New System.Windows.Forms.Label()
		Me.lblNumero = New System.Windows.Forms.Label()
		Me._lblAux_6 = New System.Windows.Forms.Label()
		Me._lblAux_5 = New System.Windows.Forms.Label()
		Me._lblAux_4 = New System.Windows.Forms.Label()
		Me._lblAux_3 = New System.Windows.Forms.Label()
		Me.lblNomeUC = New System.Windows.Forms.Label()
		Me.lblEndereco = New System.Windows.Forms.Label()
		Me.lblBairro = New System.Windows.Forms.Label()
		Me.lblCidade = New System.Windows.Forms.Label()
		Me.fmeFiltro = New System.Windows.Forms.GroupBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cmdProc = New System.Windows.Forms.Button()
		Me.cmdBuscar = New System.Windows.Forms.Button()
		Me.txtZona = New System.Windows.Forms.TextBox()
		Me.txtLivro = New System.Windows.Forms.TextBox()
		Me.txtConta = New System.Windows.Forms.TextBox()
		Me.optGrupoA = New System.Windows.Forms.RadioButton()
		Me.optGrupoB = New System.Windows.Forms.RadioButton()
		Me._lblAux_2 = New System.Windows.Forms.Label()
		Me._lblAux_1 = New System.Windows.Forms.Label()
		Me._lblAux_0 = New System.Windows.Forms.Label()
		Me.sstConvDivTaxas = New System.Windows.Forms.TabControl()
		Me._sstConvDivTaxas_TabPage0 = New System.Windows.Forms.TabPage()
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.txtVlrTotalConv = New System.Windows.Forms.TextBox()
		Me.dtConvFim = New System.Windows.Forms.DateTimePicker()
		Me.dtConvIni = New System.Windows.Forms.DateTimePicker()
		Me.msfConv = New AxMSFlexGridLib.AxMSFlexGrid()
		Me._txtReferencia_0 = New System.Windows.Forms.TextBox()
		Me._cmbCodigos_0 = New System.Windows.Forms.ComboBox()
		Me._txtValor_0 = New System.Windows.Forms.TextBox()
		Me._lblAuxE_0 = New System.Windows.Forms.Label()
		Me._lblAuxF_0 = New System.Windows.Forms.Label()
		Me._lblAuxD_0 = New System.Windows.Forms.Label()
		Me._lblAuxC_0 = New System.Windows.Forms.Label()
		Me._lblAuxA_0 = New System.Windows.Forms.Label()
		Me._lblAuxB_0 = New System.Windows.Forms.Label()
		Me._sstConvDivTaxas_TabPage1 = New System.Windows.Forms.TabPage()
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
		Me.txtVlrTotalDiv = New System.Windows.Forms.TextBox()
		Me.dtDivFim = New System.Windows.Forms.DateTimePicker()
		Me.dtDivIni = New System.Windows.Forms.DateTimePicker()
		Me.msfDiv = New AxMSFlexGridLib.AxMSFlexGrid()
		Me._txtReferencia_1 = New System.Windows.Forms.TextBox()
		Me._txtValor_1 = New System.Windows.Forms.TextBox()
		Me._cmbCodigos_1 = New System.Windows.Forms.ComboBox()
		Me._lblAuxG_1 = New System.Windows.Forms.Label()
		Me._lblAuxE_1 = New System.Windows.Forms.Label()
		Me._lblAuxF_1 = New System.Windows.Forms.Label()
		Me._lblAuxB_1 = New System.Windows.Forms.Label()
		Me._lblAuxA_1 = New System.Windows.Forms.Label()
		Me._lblAuxC_1 = New System.Windows.Forms.Label()
		Me._lblAuxD_1 = New System.Windows.Forms.Label()
		Me._sstConvDivTaxas_TabPage2 = New System.Windows.Forms.TabPage()
		Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
		Me.txtVlrTotalTax = New System.Windows.Forms.TextBox()
		Me.dtTaxFim = New System.Windows.Forms.DateTimePicker()
		Me.dtTaxIni = New System.Windows.Forms.DateTimePicker()
		Me.msftax = New AxMSFlexGridLib.AxMSFlexGrid()
		Me._cmbCodigos_2 = New System.Windows.Forms.ComboBox()
		Me._txtValor_2 = New System.Windows.Forms.TextBox()
		Me._txtReferencia_2 = New System.Windows.Forms.TextBox()
		Me._lblAuxG_2 = New System.Windows.Forms.Label()
		Me._lblAuxE_2 = New System.Windows.Forms.Label()
		Me._lblAuxF_2 = New System.Windows.Forms.Label()
		Me._lblAuxB_2 = New System.Windows.Forms.Label()
		Me._lblAuxA_2 = New System.Windows.Forms.Label()
		Me._lblAuxC_2 = New System.Windows.Forms.Label()
		Me._lblAuxD_2 = New System.Windows.Forms.Label()
		Me._sstConvDivTaxas_TabPage3 = New System.Windows.Forms.TabPage()
		Me._fmeAux_3 = New System.Windows.Forms.GroupBox()
		Me.btnSalvarParc = New System.Windows.Forms.Button()
		Me.txtR = New System.Windows.Forms.TextBox()
		Me.txtDR = New System.Windows.Forms.TextBox()
		Me.txtDC = New System.Windows.Forms.TextBox()
		Me.txtNP = New System.Windows.Forms.TextBox()
		Me.txtAMF = New System.Windows.Forms.TextBox()
		Me.txtP = New System.Windows.Forms.TextBox()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtValorParc = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.msfParc = New AxMSFlexGridLib.AxMSFlexGrid()
		Me._sstConvDivTaxas_TabPage4 = New System.Windows.Forms.TabPage()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.msfMultJur = New AxMSFlexGridLib.AxMSFlexGrid()
		Me.cmbCodigos = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblAuxA = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblAuxB = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblAuxC = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblAuxD = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblAuxE = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblAuxF = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblAuxG = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.lblValorTotal = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.opbSelecao = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.txtReferencia = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.txtValor = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.cmdIns = New System.Windows.Forms.Button()
		Me.cmdAlt = New System.Windows.Forms.Button()
		Me.cmdCancela = New System.Windows.Forms.Button()
		Me.cmdDel = New System.Windows.Forms.Button()
		Me.BarcodeXML1 = New BarcodeLib.BarcodeXML()
		Me.fmeSelecao.SuspendLayout()
		Me.fmeIndentificacao.SuspendLayout()
		Me.fmeFiltro.SuspendLayout()
		Me.sstConvDivTaxas.SuspendLayout()
		Me._sstConvDivTaxas_TabPage0.SuspendLayout()
		Me._fmeAux_0.SuspendLayout()
		CType(Me.msfConv, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._sstConvDivTaxas_TabPage1.SuspendLayout()
		Me._fmeAux_1.SuspendLayout()
		CType(Me.msfDiv, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._sstConvDivTaxas_TabPage2.SuspendLayout()
		Me._fmeAux_2.SuspendLayout()
		CType(Me.msftax, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._sstConvDivTaxas_TabPage3.SuspendLayout()
		Me._fmeAux_3.SuspendLayout()
		CType(Me.msfParc, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._sstConvDivTaxas_TabPage4.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		CType(Me.msfMultJur, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmbCodigos, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAuxA, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAuxB, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAuxC, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAuxD, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAuxE, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAuxF, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAuxG, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblValorTotal, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.opbSelecao, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtReferencia, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtValor, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.BarcodeXML1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'fmeSelecao
		'
		Me.fmeSelecao.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.fmeSelecao.BackColor = System.Drawing.SystemColors.Control
		Me.fmeSelecao.Controls.Add(Me.cmdImprimir)
		Me.fmeSelecao.Controls.Add(Me._opbSelecao_3)
		Me.fmeSelecao.Controls.Add(Me._opbSelecao_2)
		Me.fmeSelecao.Controls.Add(Me._opbSelecao_1)
		Me.fmeSelecao.Controls.Add(Me._opbSelecao_0)
		Me.fmeSelecao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeSelecao.Location = New System.Drawing.Point(8, 519)
		Me.fmeSelecao.Name = "fmeSelecao"
		Me.fmeSelecao.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeSelecao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeSelecao.Size = New System.Drawing.Size(369, 39)
		Me.fmeSelecao.TabIndex = 94
		Me.fmeSelecao.TabStop = False
		Me.fmeSelecao.Visible = False
		'
		'cmdImprimir
		'
		Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImprimir.Location = New System.Drawing.Point(268, 10)
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImprimir.Size = New System.Drawing.Size(96, 25)
		Me.cmdImprimir.TabIndex = 99
		Me.cmdImprimir.Text = "&Imprimir"
		Me.cmdImprimir.UseVisualStyleBackColor = False
		'
		'_opbSelecao_3
		'
		Me._opbSelecao_3.BackColor = System.Drawing.SystemColors.Control
		Me._opbSelecao_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._opbSelecao_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbSelecao.SetIndex(Me._opbSelecao_3, CType(3, Short))
		Me._opbSelecao_3.Location = New System.Drawing.Point(199, 16)
		Me._opbSelecao_3.Name = "_opbSelecao_3"
		Me._opbSelecao_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._opbSelecao_3.Size = New System.Drawing.Size(78, 15)
		Me._opbSelecao_3.TabIndex = 98
		Me._opbSelecao_3.TabStop = True
		Me._opbSelecao_3.Text = "Removido"
		Me._opbSelecao_3.UseVisualStyleBackColor = False
		'
		'_opbSelecao_2
		'
		Me._opbSelecao_2.BackColor = System.Drawing.SystemColors.Control
		Me._opbSelecao_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._opbSelecao_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbSelecao.SetIndex(Me._opbSelecao_2, CType(2, Short))
		Me._opbSelecao_2.Location = New System.Drawing.Point(128, 16)
		Me._opbSelecao_2.Name = "_opbSelecao_2"
		Me._opbSelecao_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._opbSelecao_2.Size = New System.Drawing.Size(78, 15)
		Me._opbSelecao_2.TabIndex = 97
		Me._opbSelecao_2.TabStop = True
		Me._opbSelecao_2.Text = "Cancelado"
		Me._opbSelecao_2.UseVisualStyleBackColor = False
		'
		'_opbSelecao_1
		'
		Me._opbSelecao_1.BackColor = System.Drawing.SystemColors.Control
		Me._opbSelecao_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._opbSelecao_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbSelecao.SetIndex(Me._opbSelecao_1, CType(1, Short))
		Me._opbSelecao_1.Location = New System.Drawing.Point(60, 16)
		Me._opbSelecao_1.Name = "_opbSelecao_1"
		Me._opbSelecao_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._opbSelecao_1.Size = New System.Drawing.Size(78, 15)
		Me._opbSelecao_1.TabIndex = 96
		Me._opbSelecao_1.TabStop = True
		Me._opbSelecao_1.Text = "Alteração"
		Me._opbSelecao_1.UseVisualStyleBackColor = False
		'
		'_opbSelecao_0
		'
		Me._opbSelecao_0.BackColor = System.Drawing.SystemColors.Control
		Me._opbSelecao_0.Checked = True
		Me._opbSelecao_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._opbSelecao_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbSelecao.SetIndex(Me._opbSelecao_0, CType(0, Short))
		Me._opbSelecao_0.Location = New System.Drawing.Point(11, 16)
		Me._opbSelecao_0.Name = "_opbSelecao_0"
		Me._opbSelecao_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._opbSelecao_0.Size = New System.Drawing.Size(78, 15)
		Me._opbSelecao_0.TabIndex = 95
		Me._opbSelecao_0.TabStop = True
		Me._opbSelecao_0.Text = "Novo"
		Me._opbSelecao_0.UseVisualStyleBackColor = False
		'
		'cmdSalvar
		'
		Me.cmdSalvar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.Enabled = False
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Location = New System.Drawing.Point(606, 527)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(81, 29)
		Me.cmdSalvar.TabIndex = 92
		Me.cmdSalvar.Text = "&Registrar"
		Me.cmdSalvar.UseVisualStyleBackColor = False
		'
		'cmdFechar
		'
		Me.cmdFechar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(700, 527)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(81, 29)
		Me.cmdFechar.TabIndex = 93
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'fmeIndentificacao
		'
		Me.fmeIndentificacao.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.fmeIndentificacao.BackColor = System.Drawing.SystemColors.Control
		Me.fmeIndentificacao.Controls.Add(Me.lblSituacao)
		Me.fmeIndentificacao.Controls.Add(Me._lblAux_16)
		Me.fmeIndentificacao.Controls.Add(Me._lblAux_15)
		Me.fmeIndentificacao.Controls.Add(Me._lblAux_11)
		Me.fmeIndentificacao.Controls.Add(Me._lblAux_9)
		Me.fmeIndentificacao.Controls.Add(Me.lblQuadra)
		Me.fmeIndentificacao.Controls.Add(Me.lblCep)
		Me.fmeIndentificacao.Controls.Add(Me.lblDistrito)
		Me.fmeIndentificacao.Controls.Add(Me.lblUf)
		Me.fmeIndentificacao.Controls.Add(Me._lblAux_7)
		Me.fmeIndentificacao.Controls.Add(Me._lblAux_14)
		Me.fmeIndentificacao.Controls.Add(Me._lblAux_13)
		Me.fmeIndentificacao.Controls.Add(Me._lblAux_12)
		Me.fmeIndentificacao.Controls.Add(Me._lblAux_10)
		Me.fmeIndentificacao.Controls.Add(Me._lblAux_8)
		Me.fmeIndentificacao.Controls.Add(Me.lblIe)
		Me.fmeIndentificacao.Controls.Add(Me.lblRg)
		Me.fmeIndentificacao.Controls.Add(Me.lblCnj)
		Me.fmeIndentificacao.Controls.Add(Me.lblCpf)
		Me.fmeIndentificacao.Controls.Add(Me.lblLote)
		Me.fmeIndentificacao.Controls.Add(Me.lblComplement)
		Me.fmeIndentificacao.Controls.Add(Me.lblNumero)
		Me.fmeIndentificacao.Controls.Add(Me._lblAux_6)
		Me.fmeIndentificacao.Controls.Add(Me._lblAux_5)
		Me.fmeIndentificacao.Controls.Add(Me._lblAux_4)
		Me.fmeIndentificacao.Controls.Add(Me._lblAux_3)
		Me.fmeIndentificacao.Controls.Add(Me.lblNomeUC)
		Me.fmeIndentificacao.Controls.Add(Me.lblEndereco)
		Me.fmeIndentificacao.Controls.Add(Me.lblBairro)
		Me.fmeIndentificacao.Controls.Add(Me.lblCidade)
		Me.fmeIndentificacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeIndentificacao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeIndentificacao.Location = New System.Drawing.Point(187, -2)
		Me.fmeIndentificacao.Name = "fmeIndentificacao"
		Me.fmeIndentificacao.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeIndentificacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeIndentificacao.Size = New System.Drawing.Size(593, 159)
		Me.fmeIndentificacao.TabIndex = 11
		Me.fmeIndentificacao.TabStop = False
		'
		'lblSituacao
		'
		Me.lblSituacao.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblSituacao.BackColor = System.Drawing.Color.Transparent
		Me.lblSituacao.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblSituacao.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSituacao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSituacao.Location = New System.Drawing.Point(513, 131)
		Me.lblSituacao.Name = "lblSituacao"
		Me.lblSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSituacao.Size = New System.Drawing.Size(74, 21)
		Me.lblSituacao.TabIndex = 40
		Me.lblSituacao.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_16
		'
		Me._lblAux_16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAux_16.AutoSize = True
		Me._lblAux_16.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
		Me._lblAux_16.Location = New System.Drawing.Point(448, 135)
		Me._lblAux_16.Name = "_lblAux_16"
		Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_16.Size = New System.Drawing.Size(72, 17)
		Me._lblAux_16.TabIndex = 39
		Me._lblAux_16.Text = "Situação:"
		'
		'_lblAux_15
		'
		Me._lblAux_15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAux_15.AutoSize = True
		Me._lblAux_15.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
		Me._lblAux_15.Location = New System.Drawing.Point(456, 111)
		Me._lblAux_15.Name = "_lblAux_15"
		Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_15.Size = New System.Drawing.Size(64, 17)
		Me._lblAux_15.TabIndex = 32
		Me._lblAux_15.Text = "Quadra:"
		'
		'_lblAux_11
		'
		Me._lblAux_11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAux_11.AutoSize = True
		Me._lblAux_11.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
		Me._lblAux_11.Location = New System.Drawing.Point(169, 111)
		Me._lblAux_11.Name = "_lblAux_11"
		Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_11.Size = New System.Drawing.Size(63, 17)
		Me._lblAux_11.TabIndex = 30
		Me._lblAux_11.Text = "Distrito:"
		'
		'_lblAux_9
		'
		Me._lblAux_9.AutoSize = True
		Me._lblAux_9.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
		Me._lblAux_9.Location = New System.Drawing.Point(7, 111)
		Me._lblAux_9.Name = "_lblAux_9"
		Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_9.Size = New System.Drawing.Size(40, 17)
		Me._lblAux_9.TabIndex = 26
		Me._lblAux_9.Text = "Cep:"
		'
		'lblQuadra
		'
		Me.lblQuadra.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblQuadra.BackColor = System.Drawing.Color.Transparent
		Me.lblQuadra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblQuadra.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblQuadra.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblQuadra.Location = New System.Drawing.Point(513, 107)
		Me.lblQuadra.Name = "lblQuadra"
		Me.lblQuadra.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblQuadra.Size = New System.Drawing.Size(74, 21)
		Me.lblQuadra.TabIndex = 33
		Me.lblQuadra.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblCep
		'
		Me.lblCep.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblCep.BackColor = System.Drawing.Color.Transparent
		Me.lblCep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblCep.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCep.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCep.Location = New System.Drawing.Point(75, 107)
		Me.lblCep.Name = "lblCep"
		Me.lblCep.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCep.Size = New System.Drawing.Size(75, 21)
		Me.lblCep.TabIndex = 27
		Me.lblCep.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblDistrito
		'
		Me.lblDistrito.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblDistrito.BackColor = System.Drawing.Color.Transparent
		Me.lblDistrito.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblDistrito.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDistrito.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDistrito.Location = New System.Drawing.Point(227, 107)
		Me.lblDistrito.Name = "lblDistrito"
		Me.lblDistrito.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDistrito.Size = New System.Drawing.Size(195, 21)
		Me.lblDistrito.TabIndex = 31
		'
		'lblUf
		'
		Me.lblUf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblUf.BackColor = System.Drawing.Color.Transparent
		Me.lblUf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblUf.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUf.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUf.Location = New System.Drawing.Point(384, 82)
		Me.lblUf.Name = "lblUf"
		Me.lblUf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUf.Size = New System.Drawing.Size(38, 21)
		Me.lblUf.TabIndex = 29
		Me.lblUf.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_7
		'
		Me._lblAux_7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAux_7.AutoSize = True
		Me._lblAux_7.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
		Me._lblAux_7.Location = New System.Drawing.Point(354, 86)
		Me._lblAux_7.Name = "_lblAux_7"
		Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_7.Size = New System.Drawing.Size(31, 17)
		Me._lblAux_7.TabIndex = 28
		Me._lblAux_7.Text = "UF:"
		'
		'_lblAux_14
		'
		Me._lblAux_14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAux_14.AutoSize = True
		Me._lblAux_14.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
		Me._lblAux_14.Location = New System.Drawing.Point(472, 86)
		Me._lblAux_14.Name = "_lblAux_14"
		Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_14.Size = New System.Drawing.Size(44, 17)
		Me._lblAux_14.TabIndex = 24
		Me._lblAux_14.Text = "Lote:"
		'
		'_lblAux_13
		'
		Me._lblAux_13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAux_13.AutoSize = True
		Me._lblAux_13.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
		Me._lblAux_13.Location = New System.Drawing.Point(453, 38)
		Me._lblAux_13.Name = "_lblAux_13"
		Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_13.Size = New System.Drawing.Size(69, 17)
		Me._lblAux_13.TabIndex = 16
		Me._lblAux_13.Text = "Número:"
		'
		'_lblAux_12
		'
		Me._lblAux_12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAux_12.AutoSize = True
		Me._lblAux_12.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
		Me._lblAux_12.Location = New System.Drawing.Point(178, 135)
		Me._lblAux_12.Name = "_lblAux_12"
		Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_12.Size = New System.Drawing.Size(55, 17)
		Me._lblAux_12.TabIndex = 37
		Me._lblAux_12.Text = "Rg/Ie:"
		'
		'_lblAux_10
		'
		Me._lblAux_10.AutoSize = True
		Me._lblAux_10.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
		Me._lblAux_10.Location = New System.Drawing.Point(7, 135)
		Me._lblAux_10.Name = "_lblAux_10"
		Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_10.Size = New System.Drawing.Size(78, 17)
		Me._lblAux_10.TabIndex = 34
		Me._lblAux_10.Text = "Cpf/Cnpj:"
		'
		'_lblAux_8
		'
		Me._lblAux_8.AutoSize = True
		Me._lblAux_8.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
		Me._lblAux_8.Location = New System.Drawing.Point(3, 62)
		Me._lblAux_8.Name = "_lblAux_8"
		Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_8.Size = New System.Drawing.Size(82, 17)
		Me._lblAux_8.TabIndex = 18
		Me._lblAux_8.Text = "Complem.:"
		'
		'lblIe
		'
		Me.lblIe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblIe.BackColor = System.Drawing.Color.Transparent
		Me.lblIe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblIe.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblIe.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIe.Location = New System.Drawing.Point(227, 131)
		Me.lblIe.Name = "lblIe"
		Me.lblIe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblIe.Size = New System.Drawing.Size(195, 21)
		Me.lblIe.TabIndex = 38
		Me.lblIe.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblRg
		'
		Me.lblRg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblRg.BackColor = System.Drawing.Color.Transparent
		Me.lblRg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblRg.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRg.Location = New System.Drawing.Point(227, 131)
		Me.lblRg.Name = "lblRg"
		Me.lblRg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRg.Size = New System.Drawing.Size(195, 21)
		Me.lblRg.TabIndex = 41
		Me.lblRg.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblCnj
		'
		Me.lblCnj.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblCnj.BackColor = System.Drawing.Color.Transparent
		Me.lblCnj.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblCnj.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCnj.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCnj.Location = New System.Drawing.Point(75, 131)
		Me.lblCnj.Name = "lblCnj"
		Me.lblCnj.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCnj.Size = New System.Drawing.Size(75, 21)
		Me.lblCnj.TabIndex = 35
		Me.lblCnj.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblCpf
		'
		Me.lblCpf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblCpf.BackColor = System.Drawing.Color.Transparent
		Me.lblCpf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblCpf.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCpf.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCpf.Location = New System.Drawing.Point(75, 131)
		Me.lblCpf.Name = "lblCpf"
		Me.lblCpf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCpf.Size = New System.Drawing.Size(75, 21)
		Me.lblCpf.TabIndex = 36
		Me.lblCpf.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblLote
		'
		Me.lblLote.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblLote.BackColor = System.Drawing.Color.Transparent
		Me.lblLote.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblLote.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLote.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLote.Location = New System.Drawing.Point(513, 82)
		Me.lblLote.Name = "lblLote"
		Me.lblLote.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLote.Size = New System.Drawing.Size(74, 21)
		Me.lblLote.TabIndex = 25
		Me.lblLote.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblComplement
		'
		Me.lblComplement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblComplement.BackColor = System.Drawing.Color.Transparent
		Me.lblComplement.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblComplement.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblComplement.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblComplement.Location = New System.Drawing.Point(75, 58)
		Me.lblComplement.Name = "lblComplement"
		Me.lblComplement.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblComplement.Size = New System.Drawing.Size(512, 21)
		Me.lblComplement.TabIndex = 19
		'
		'lblNumero
		'
		Me.lblNumero.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblNumero.BackColor = System.Drawing.Color.Transparent
		Me.lblNumero.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblNumero.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNumero.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNumero.Location = New System.Drawing.Point(513, 34)
		Me.lblNumero.Name = "lblNumero"
		Me.lblNumero.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNumero.Size = New System.Drawing.Size(74, 21)
		Me.lblNumero.TabIndex = 17
		Me.lblNumero.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_6
		'
		Me._lblAux_6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAux_6.AutoSize = True
		Me._lblAux_6.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
		Me._lblAux_6.Location = New System.Drawing.Point(158, 86)
		Me._lblAux_6.Name = "_lblAux_6"
		Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_6.Size = New System.Drawing.Size(77, 17)
		Me._lblAux_6.TabIndex = 22
		Me._lblAux_6.Text = "Municipio:"
		'
		'_lblAux_5
		'
		Me._lblAux_5.AutoSize = True
		Me._lblAux_5.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
		Me._lblAux_5.Location = New System.Drawing.Point(7, 86)
		Me._lblAux_5.Name = "_lblAux_5"
		Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_5.Size = New System.Drawing.Size(55, 17)
		Me._lblAux_5.TabIndex = 20
		Me._lblAux_5.Text = "Bairro:"
		'
		'_lblAux_4
		'
		Me._lblAux_4.AutoSize = True
		Me._lblAux_4.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
		Me._lblAux_4.Location = New System.Drawing.Point(4, 38)
		Me._lblAux_4.Name = "_lblAux_4"
		Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_4.Size = New System.Drawing.Size(78, 17)
		Me._lblAux_4.TabIndex = 14
		Me._lblAux_4.Text = "Endereço:"
		'
		'_lblAux_3
		'
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(7, 14)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(54, 17)
		Me._lblAux_3.TabIndex = 12
		Me._lblAux_3.Text = "Nome:"
		'
		'lblNomeUC
		'
		Me.lblNomeUC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblNomeUC.BackColor = System.Drawing.Color.Transparent
		Me.lblNomeUC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblNomeUC.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNomeUC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNomeUC.Location = New System.Drawing.Point(75, 10)
		Me.lblNomeUC.Name = "lblNomeUC"
		Me.lblNomeUC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNomeUC.Size = New System.Drawing.Size(512, 21)
		Me.lblNomeUC.TabIndex = 13
		'
		'lblEndereco
		'
		Me.lblEndereco.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblEndereco.BackColor = System.Drawing.Color.Transparent
		Me.lblEndereco.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblEndereco.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEndereco.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblEndereco.Location = New System.Drawing.Point(75, 34)
		Me.lblEndereco.Name = "lblEndereco"
		Me.lblEndereco.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEndereco.Size = New System.Drawing.Size(372, 21)
		Me.lblEndereco.TabIndex = 15
		'
		'lblBairro
		'
		Me.lblBairro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblBairro.BackColor = System.Drawing.Color.Transparent
		Me.lblBairro.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblBairro.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBairro.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBairro.Location = New System.Drawing.Point(75, 82)
		Me.lblBairro.Name = "lblBairro"
		Me.lblBairro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBairro.Size = New System.Drawing.Size(75, 21)
		Me.lblBairro.TabIndex = 21
		'
		'lblCidade
		'
		Me.lblCidade.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblCidade.BackColor = System.Drawing.Color.Transparent
		Me.lblCidade.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblCidade.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCidade.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCidade.Location = New System.Drawing.Point(227, 82)
		Me.lblCidade.Name = "lblCidade"
		Me.lblCidade.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCidade.Size = New System.Drawing.Size(121, 21)
		Me.lblCidade.TabIndex = 23
		'
		'fmeFiltro
		'
		Me.fmeFiltro.BackColor = System.Drawing.SystemColors.Control
		Me.fmeFiltro.Controls.Add(Me.Label1)
		Me.fmeFiltro.Controls.Add(Me.cmdProc)
		Me.fmeFiltro.Controls.Add(Me.cmdBuscar)
		Me.fmeFiltro.Controls.Add(Me.txtZona)
		Me.fmeFiltro.Controls.Add(Me.txtLivro)
		Me.fmeFiltro.Controls.Add(Me.txtConta)
		Me.fmeFiltro.Controls.Add(Me.optGrupoA)
		Me.fmeFiltro.Controls.Add(Me.optGrupoB)
		Me.fmeFiltro.Controls.Add(Me._lblAux_2)
		Me.fmeFiltro.Controls.Add(Me._lblAux_1)
		Me.fmeFiltro.Controls.Add(Me._lblAux_0)
		Me.fmeFiltro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeFiltro.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeFiltro.Location = New System.Drawing.Point(8, -2)
		Me.fmeFiltro.Name = "fmeFiltro"
		Me.fmeFiltro.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeFiltro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeFiltro.Size = New System.Drawing.Size(173, 159)
		Me.fmeFiltro.TabIndex = 0
		Me.fmeFiltro.TabStop = False
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(9, 40)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(60, 17)
		Me.Label1.TabIndex = 13
		Me.Label1.Text = "Grupo :"
		'
		'cmdProc
		'
		Me.cmdProc.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProc.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProc.Location = New System.Drawing.Point(139, 92)
		Me.cmdProc.Name = "cmdProc"
		Me.cmdProc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProc.Size = New System.Drawing.Size(31, 21)
		Me.cmdProc.TabIndex = 9
		Me.cmdProc.TabStop = False
		Me.cmdProc.Text = "..."
		Me.cmdProc.UseVisualStyleBackColor = False
		'
		'cmdBuscar
		'
		Me.cmdBuscar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBuscar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBuscar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBuscar.Location = New System.Drawing.Point(4, 123)
		Me.cmdBuscar.Name = "cmdBuscar"
		Me.cmdBuscar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBuscar.Size = New System.Drawing.Size(166, 29)
		Me.cmdBuscar.TabIndex = 10
		Me.cmdBuscar.Text = "&Buscar"
		Me.cmdBuscar.UseVisualStyleBackColor = False
		'
		'txtZona
		'
		Me.txtZona.AcceptsReturn = True
		Me.txtZona.BackColor = System.Drawing.SystemColors.Window
		Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZona.Location = New System.Drawing.Point(4, 92)
		Me.txtZona.MaxLength = 3
		Me.txtZona.Name = "txtZona"
		Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZona.Size = New System.Drawing.Size(35, 24)
		Me.txtZona.TabIndex = 6
		Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtLivro
		'
		Me.txtLivro.AcceptsReturn = True
		Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
		Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLivro.Location = New System.Drawing.Point(45, 92)
		Me.txtLivro.MaxLength = 2
		Me.txtLivro.Name = "txtLivro"
		Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLivro.Size = New System.Drawing.Size(35, 24)
		Me.txtLivro.TabIndex = 7
		Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtConta
		'
		Me.txtConta.AcceptsReturn = True
		Me.txtConta.BackColor = System.Drawing.SystemColors.Window
		Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConta.Location = New System.Drawing.Point(86, 92)
		Me.txtConta.MaxLength = 6
		Me.txtConta.Name = "txtConta"
		Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConta.Size = New System.Drawing.Size(50, 24)
		Me.txtConta.TabIndex = 8
		Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'optGrupoA
		'
		Me.optGrupoA.BackColor = System.Drawing.SystemColors.Control
		Me.optGrupoA.Checked = True
		Me.optGrupoA.Cursor = System.Windows.Forms.Cursors.Default
		Me.optGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optGrupoA.Location = New System.Drawing.Point(62, 38)
		Me.optGrupoA.Name = "optGrupoA"
		Me.optGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optGrupoA.Size = New System.Drawing.Size(34, 17)
		Me.optGrupoA.TabIndex = 1
		Me.optGrupoA.TabStop = True
		Me.optGrupoA.Text = "A"
		Me.optGrupoA.UseVisualStyleBackColor = False
		'
		'optGrupoB
		'
		Me.optGrupoB.BackColor = System.Drawing.SystemColors.Control
		Me.optGrupoB.Cursor = System.Windows.Forms.Cursors.Default
		Me.optGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optGrupoB.Location = New System.Drawing.Point(102, 38)
		Me.optGrupoB.Name = "optGrupoB"
		Me.optGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optGrupoB.Size = New System.Drawing.Size(33, 17)
		Me.optGrupoB.TabIndex = 2
		Me.optGrupoB.Text = "B"
		Me.optGrupoB.UseVisualStyleBackColor = False
		'
		'_lblAux_2
		'
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(83, 76)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(50, 17)
		Me._lblAux_2.TabIndex = 5
		Me._lblAux_2.Text = "Conta"
		Me._lblAux_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(45, 76)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(42, 17)
		Me._lblAux_1.TabIndex = 4
		Me._lblAux_1.Text = "Livro"
		Me._lblAux_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblAux_0
		'
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(4, 76)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(43, 17)
		Me._lblAux_0.TabIndex = 3
		Me._lblAux_0.Text = "Zona"
		Me._lblAux_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'sstConvDivTaxas
		'
		Me.sstConvDivTaxas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.sstConvDivTaxas.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
		Me.sstConvDivTaxas.Controls.Add(Me._sstConvDivTaxas_TabPage0)
		Me.sstConvDivTaxas.Controls.Add(Me._sstConvDivTaxas_TabPage1)
		Me.sstConvDivTaxas.Controls.Add(Me._sstConvDivTaxas_TabPage2)
		Me.sstConvDivTaxas.Controls.Add(Me._sstConvDivTaxas_TabPage3)
		Me.sstConvDivTaxas.Controls.Add(Me._sstConvDivTaxas_TabPage4)
		Me.sstConvDivTaxas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.sstConvDivTaxas.ForeColor = System.Drawing.SystemColors.ControlText
		Me.sstConvDivTaxas.ItemSize = New System.Drawing.Size(42, 18)
		Me.sstConvDivTaxas.Location = New System.Drawing.Point(4, 167)
		Me.sstConvDivTaxas.Name = "sstConvDivTaxas"
		Me.sstConvDivTaxas.SelectedIndex = 0
		Me.sstConvDivTaxas.Size = New System.Drawing.Size(777, 322)
		Me.sstConvDivTaxas.TabIndex = 42
		'
		'_sstConvDivTaxas_TabPage0
		'
		Me._sstConvDivTaxas_TabPage0.Controls.Add(Me._fmeAux_0)
		Me._sstConvDivTaxas_TabPage0.Location = New System.Drawing.Point(4, 22)
		Me._sstConvDivTaxas_TabPage0.Name = "_sstConvDivTaxas_TabPage0"
		Me._sstConvDivTaxas_TabPage0.Size = New System.Drawing.Size(769, 296)
		Me._sstConvDivTaxas_TabPage0.TabIndex = 0
		Me._sstConvDivTaxas_TabPage0.Text = "Convênios"
		'
		'_fmeAux_0
		'
		Me._fmeAux_0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.Label10)
		Me._fmeAux_0.Controls.Add(Me.txtVlrTotalConv)
		Me._fmeAux_0.Controls.Add(Me.dtConvFim)
		Me._fmeAux_0.Controls.Add(Me.dtConvIni)
		Me._fmeAux_0.Controls.Add(Me.msfConv)
		Me._fmeAux_0.Controls.Add(Me._txtReferencia_0)
		Me._fmeAux_0.Controls.Add(Me._cmbCodigos_0)
		Me._fmeAux_0.Controls.Add(Me._txtValor_0)
		Me._fmeAux_0.Controls.Add(Me._lblAuxE_0)
		Me._fmeAux_0.Controls.Add(Me._lblAuxF_0)
		Me._fmeAux_0.Controls.Add(Me._lblAuxD_0)
		Me._fmeAux_0.Controls.Add(Me._lblAuxC_0)
		Me._fmeAux_0.Controls.Add(Me._lblAuxA_0)
		Me._fmeAux_0.Controls.Add(Me._lblAuxB_0)
		Me._fmeAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(8, 1)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(758, 291)
		Me._fmeAux_0.TabIndex = 43
		Me._fmeAux_0.TabStop = False
		Me._fmeAux_0.Text = "Serviços"
		'
		'Label10
		'
		Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label10.AutoSize = True
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(572, 270)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(88, 17)
		Me.Label10.TabIndex = 104
		Me.Label10.Text = "Valor Total:"
		'
		'txtVlrTotalConv
		'
		Me.txtVlrTotalConv.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtVlrTotalConv.Location = New System.Drawing.Point(649, 267)
		Me.txtVlrTotalConv.Name = "txtVlrTotalConv"
		Me.txtVlrTotalConv.Size = New System.Drawing.Size(106, 24)
		Me.txtVlrTotalConv.TabIndex = 89
		'
		'dtConvFim
		'
		Me.dtConvFim.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dtConvFim.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtConvFim.Location = New System.Drawing.Point(637, 48)
		Me.dtConvFim.Name = "dtConvFim"
		Me.dtConvFim.Size = New System.Drawing.Size(112, 24)
		Me.dtConvFim.TabIndex = 60
		'
		'dtConvIni
		'
		Me.dtConvIni.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dtConvIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtConvIni.Location = New System.Drawing.Point(637, 19)
		Me.dtConvIni.Name = "dtConvIni"
		Me.dtConvIni.Size = New System.Drawing.Size(112, 24)
		Me.dtConvIni.TabIndex = 59
		'
		'msfConv
		'
		Me.msfConv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.msfConv.Location = New System.Drawing.Point(11, 84)
		Me.msfConv.Name = "msfConv"
		Me.msfConv.OcxState = CType(resources.GetObject("msfConv.OcxState"), System.Windows.Forms.AxHost.State)
		Me.msfConv.Size = New System.Drawing.Size(744, 172)
		Me.msfConv.TabIndex = 58
		'
		'_txtReferencia_0
		'
		Me._txtReferencia_0.AcceptsReturn = True
		Me._txtReferencia_0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._txtReferencia_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtReferencia_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReferencia_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtReferencia.SetIndex(Me._txtReferencia_0, CType(0, Short))
		Me._txtReferencia_0.Location = New System.Drawing.Point(85, 44)
		Me._txtReferencia_0.MaxLength = 70
		Me._txtReferencia_0.Name = "_txtReferencia_0"
		Me._txtReferencia_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReferencia_0.Size = New System.Drawing.Size(497, 24)
		Me._txtReferencia_0.TabIndex = 49
		'
		'_cmbCodigos_0
		'
		Me._cmbCodigos_0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._cmbCodigos_0.BackColor = System.Drawing.SystemColors.Window
		Me._cmbCodigos_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmbCodigos_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cmbCodigos_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbCodigos.SetIndex(Me._cmbCodigos_0, CType(0, Short))
		Me._cmbCodigos_0.Location = New System.Drawing.Point(85, 19)
		Me._cmbCodigos_0.Name = "_cmbCodigos_0"
		Me._cmbCodigos_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmbCodigos_0.Size = New System.Drawing.Size(370, 25)
		Me._cmbCodigos_0.TabIndex = 45
		'
		'_txtValor_0
		'
		Me._txtValor_0.AcceptsReturn = True
		Me._txtValor_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._txtValor_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtValor_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtValor_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtValor.SetIndex(Me._txtValor_0, CType(0, Short))
		Me._txtValor_0.Location = New System.Drawing.Point(507, 19)
		Me._txtValor_0.MaxLength = 0
		Me._txtValor_0.Name = "_txtValor_0"
		Me._txtValor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtValor_0.Size = New System.Drawing.Size(73, 24)
		Me._txtValor_0.TabIndex = 47
		Me._txtValor_0.Text = "0,00"
		Me._txtValor_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblAuxE_0
		'
		Me._lblAuxE_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAuxE_0.AutoSize = True
		Me._lblAuxE_0.BackColor = System.Drawing.Color.Transparent
		Me._lblAuxE_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxE_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxE.SetIndex(Me._lblAuxE_0, CType(0, Short))
		Me._lblAuxE_0.Location = New System.Drawing.Point(587, 23)
		Me._lblAuxE_0.Name = "_lblAuxE_0"
		Me._lblAuxE_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxE_0.Size = New System.Drawing.Size(53, 17)
		Me._lblAuxE_0.TabIndex = 50
		Me._lblAuxE_0.Text = "Inicial:"
		'
		'_lblAuxF_0
		'
		Me._lblAuxF_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAuxF_0.AutoSize = True
		Me._lblAuxF_0.BackColor = System.Drawing.Color.Transparent
		Me._lblAuxF_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxF_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxF.SetIndex(Me._lblAuxF_0, CType(0, Short))
		Me._lblAuxF_0.Location = New System.Drawing.Point(595, 48)
		Me._lblAuxF_0.Name = "_lblAuxF_0"
		Me._lblAuxF_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxF_0.Size = New System.Drawing.Size(44, 17)
		Me._lblAuxF_0.TabIndex = 52
		Me._lblAuxF_0.Text = "Final:"
		'
		'_lblAuxD_0
		'
		Me._lblAuxD_0.AutoSize = True
		Me._lblAuxD_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxD_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxD_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxD.SetIndex(Me._lblAuxD_0, CType(0, Short))
		Me._lblAuxD_0.Location = New System.Drawing.Point(8, 65)
		Me._lblAuxD_0.Name = "_lblAuxD_0"
		Me._lblAuxD_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxD_0.Size = New System.Drawing.Size(222, 17)
		Me._lblAuxD_0.TabIndex = 54
		Me._lblAuxD_0.Text = "Lista dos convênios solicitados:"
		'
		'_lblAuxC_0
		'
		Me._lblAuxC_0.AutoSize = True
		Me._lblAuxC_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxC_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxC_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxC.SetIndex(Me._lblAuxC_0, CType(0, Short))
		Me._lblAuxC_0.Location = New System.Drawing.Point(8, 48)
		Me._lblAuxC_0.Name = "_lblAuxC_0"
		Me._lblAuxC_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxC_0.Size = New System.Drawing.Size(85, 17)
		Me._lblAuxC_0.TabIndex = 48
		Me._lblAuxC_0.Text = "Referência:"
		'
		'_lblAuxA_0
		'
		Me._lblAuxA_0.AutoSize = True
		Me._lblAuxA_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxA_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxA_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxA.SetIndex(Me._lblAuxA_0, CType(0, Short))
		Me._lblAuxA_0.Location = New System.Drawing.Point(8, 23)
		Me._lblAuxA_0.Name = "_lblAuxA_0"
		Me._lblAuxA_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxA_0.Size = New System.Drawing.Size(85, 17)
		Me._lblAuxA_0.TabIndex = 44
		Me._lblAuxA_0.Text = "Convênios:"
		'
		'_lblAuxB_0
		'
		Me._lblAuxB_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAuxB_0.AutoSize = True
		Me._lblAuxB_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxB_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxB_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxB.SetIndex(Me._lblAuxB_0, CType(0, Short))
		Me._lblAuxB_0.Location = New System.Drawing.Point(462, 23)
		Me._lblAuxB_0.Name = "_lblAuxB_0"
		Me._lblAuxB_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxB_0.Size = New System.Drawing.Size(44, 17)
		Me._lblAuxB_0.TabIndex = 46
		Me._lblAuxB_0.Text = "Valor"
		'
		'_sstConvDivTaxas_TabPage1
		'
		Me._sstConvDivTaxas_TabPage1.Controls.Add(Me._fmeAux_1)
		Me._sstConvDivTaxas_TabPage1.Location = New System.Drawing.Point(4, 22)
		Me._sstConvDivTaxas_TabPage1.Name = "_sstConvDivTaxas_TabPage1"
		Me._sstConvDivTaxas_TabPage1.Size = New System.Drawing.Size(769, 296)
		Me._sstConvDivTaxas_TabPage1.TabIndex = 1
		Me._sstConvDivTaxas_TabPage1.Text = "Diversos"
		'
		'_fmeAux_1
		'
		Me._fmeAux_1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.txtVlrTotalDiv)
		Me._fmeAux_1.Controls.Add(Me.dtDivFim)
		Me._fmeAux_1.Controls.Add(Me.dtDivIni)
		Me._fmeAux_1.Controls.Add(Me.msfDiv)
		Me._fmeAux_1.Controls.Add(Me._txtReferencia_1)
		Me._fmeAux_1.Controls.Add(Me._txtValor_1)
		Me._fmeAux_1.Controls.Add(Me._cmbCodigos_1)
		Me._fmeAux_1.Controls.Add(Me._lblAuxG_1)
		Me._fmeAux_1.Controls.Add(Me._lblAuxE_1)
		Me._fmeAux_1.Controls.Add(Me._lblAuxF_1)
		Me._fmeAux_1.Controls.Add(Me._lblAuxB_1)
		Me._fmeAux_1.Controls.Add(Me._lblAuxA_1)
		Me._fmeAux_1.Controls.Add(Me._lblAuxC_1)
		Me._fmeAux_1.Controls.Add(Me._lblAuxD_1)
		Me._fmeAux_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(8, 1)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(758, 291)
		Me._fmeAux_1.TabIndex = 58
		Me._fmeAux_1.TabStop = False
		Me._fmeAux_1.Text = "Diversos"
		'
		'txtVlrTotalDiv
		'
		Me.txtVlrTotalDiv.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtVlrTotalDiv.Location = New System.Drawing.Point(649, 267)
		Me.txtVlrTotalDiv.Name = "txtVlrTotalDiv"
		Me.txtVlrTotalDiv.Size = New System.Drawing.Size(106, 24)
		Me.txtVlrTotalDiv.TabIndex = 90
		'
		'dtDivFim
		'
		Me.dtDivFim.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dtDivFim.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtDivFim.Location = New System.Drawing.Point(637, 48)
		Me.dtDivFim.Name = "dtDivFim"
		Me.dtDivFim.Size = New System.Drawing.Size(112, 24)
		Me.dtDivFim.TabIndex = 75
		'
		'dtDivIni
		'
		Me.dtDivIni.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dtDivIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtDivIni.Location = New System.Drawing.Point(637, 19)
		Me.dtDivIni.Name = "dtDivIni"
		Me.dtDivIni.Size = New System.Drawing.Size(112, 24)
		Me.dtDivIni.TabIndex = 74
		'
		'msfDiv
		'
		Me.msfDiv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.msfDiv.Location = New System.Drawing.Point(11, 84)
		Me.msfDiv.Name = "msfDiv"
		Me.msfDiv.OcxState = CType(resources.GetObject("msfDiv.OcxState"), System.Windows.Forms.AxHost.State)
		Me.msfDiv.Size = New System.Drawing.Size(744, 172)
		Me.msfDiv.TabIndex = 73
		'
		'_txtReferencia_1
		'
		Me._txtReferencia_1.AcceptsReturn = True
		Me._txtReferencia_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._txtReferencia_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtReferencia_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReferencia_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtReferencia.SetIndex(Me._txtReferencia_1, CType(1, Short))
		Me._txtReferencia_1.Location = New System.Drawing.Point(85, 44)
		Me._txtReferencia_1.MaxLength = 70
		Me._txtReferencia_1.Name = "_txtReferencia_1"
		Me._txtReferencia_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReferencia_1.Size = New System.Drawing.Size(497, 24)
		Me._txtReferencia_1.TabIndex = 64
		'
		'_txtValor_1
		'
		Me._txtValor_1.AcceptsReturn = True
		Me._txtValor_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._txtValor_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtValor_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtValor_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtValor.SetIndex(Me._txtValor_1, CType(1, Short))
		Me._txtValor_1.Location = New System.Drawing.Point(507, 19)
		Me._txtValor_1.MaxLength = 0
		Me._txtValor_1.Name = "_txtValor_1"
		Me._txtValor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtValor_1.Size = New System.Drawing.Size(73, 24)
		Me._txtValor_1.TabIndex = 62
		Me._txtValor_1.Text = "0,00"
		Me._txtValor_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_cmbCodigos_1
		'
		Me._cmbCodigos_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._cmbCodigos_1.BackColor = System.Drawing.SystemColors.Window
		Me._cmbCodigos_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmbCodigos_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cmbCodigos_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbCodigos.SetIndex(Me._cmbCodigos_1, CType(1, Short))
		Me._cmbCodigos_1.Location = New System.Drawing.Point(85, 19)
		Me._cmbCodigos_1.Name = "_cmbCodigos_1"
		Me._cmbCodigos_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmbCodigos_1.Size = New System.Drawing.Size(370, 25)
		Me._cmbCodigos_1.TabIndex = 60
		'
		'_lblAuxG_1
		'
		Me._lblAuxG_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAuxG_1.AutoSize = True
		Me._lblAuxG_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxG_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxG_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxG_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxG.SetIndex(Me._lblAuxG_1, CType(1, Short))
		Me._lblAuxG_1.Location = New System.Drawing.Point(572, 270)
		Me._lblAuxG_1.Name = "_lblAuxG_1"
		Me._lblAuxG_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxG_1.Size = New System.Drawing.Size(88, 17)
		Me._lblAuxG_1.TabIndex = 71
		Me._lblAuxG_1.Text = "Valor Total:"
		'
		'_lblAuxE_1
		'
		Me._lblAuxE_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAuxE_1.AutoSize = True
		Me._lblAuxE_1.BackColor = System.Drawing.Color.Transparent
		Me._lblAuxE_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxE_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxE.SetIndex(Me._lblAuxE_1, CType(1, Short))
		Me._lblAuxE_1.Location = New System.Drawing.Point(587, 23)
		Me._lblAuxE_1.Name = "_lblAuxE_1"
		Me._lblAuxE_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxE_1.Size = New System.Drawing.Size(53, 17)
		Me._lblAuxE_1.TabIndex = 65
		Me._lblAuxE_1.Text = "Inicial:"
		'
		'_lblAuxF_1
		'
		Me._lblAuxF_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAuxF_1.AutoSize = True
		Me._lblAuxF_1.BackColor = System.Drawing.Color.Transparent
		Me._lblAuxF_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxF_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxF.SetIndex(Me._lblAuxF_1, CType(1, Short))
		Me._lblAuxF_1.Location = New System.Drawing.Point(595, 48)
		Me._lblAuxF_1.Name = "_lblAuxF_1"
		Me._lblAuxF_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxF_1.Size = New System.Drawing.Size(44, 17)
		Me._lblAuxF_1.TabIndex = 67
		Me._lblAuxF_1.Text = "Final:"
		'
		'_lblAuxB_1
		'
		Me._lblAuxB_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAuxB_1.AutoSize = True
		Me._lblAuxB_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxB_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxB_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxB.SetIndex(Me._lblAuxB_1, CType(1, Short))
		Me._lblAuxB_1.Location = New System.Drawing.Point(462, 23)
		Me._lblAuxB_1.Name = "_lblAuxB_1"
		Me._lblAuxB_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxB_1.Size = New System.Drawing.Size(44, 17)
		Me._lblAuxB_1.TabIndex = 61
		Me._lblAuxB_1.Text = "Valor"
		'
		'_lblAuxA_1
		'
		Me._lblAuxA_1.AutoSize = True
		Me._lblAuxA_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxA_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxA_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxA.SetIndex(Me._lblAuxA_1, CType(1, Short))
		Me._lblAuxA_1.Location = New System.Drawing.Point(8, 23)
		Me._lblAuxA_1.Name = "_lblAuxA_1"
		Me._lblAuxA_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxA_1.Size = New System.Drawing.Size(71, 17)
		Me._lblAuxA_1.TabIndex = 59
		Me._lblAuxA_1.Text = "Diversos:"
		'
		'_lblAuxC_1
		'
		Me._lblAuxC_1.AutoSize = True
		Me._lblAuxC_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxC_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxC_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxC.SetIndex(Me._lblAuxC_1, CType(1, Short))
		Me._lblAuxC_1.Location = New System.Drawing.Point(8, 48)
		Me._lblAuxC_1.Name = "_lblAuxC_1"
		Me._lblAuxC_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxC_1.Size = New System.Drawing.Size(85, 17)
		Me._lblAuxC_1.TabIndex = 63
		Me._lblAuxC_1.Text = "Referência:"
		'
		'_lblAuxD_1
		'
		Me._lblAuxD_1.AutoSize = True
		Me._lblAuxD_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxD_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxD_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxD.SetIndex(Me._lblAuxD_1, CType(1, Short))
		Me._lblAuxD_1.Location = New System.Drawing.Point(8, 65)
		Me._lblAuxD_1.Name = "_lblAuxD_1"
		Me._lblAuxD_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxD_1.Size = New System.Drawing.Size(210, 17)
		Me._lblAuxD_1.TabIndex = 69
		Me._lblAuxD_1.Text = "Lista dos diversos solicitados:"
		'
		'_sstConvDivTaxas_TabPage2
		'
		Me._sstConvDivTaxas_TabPage2.Controls.Add(Me._fmeAux_2)
		Me._sstConvDivTaxas_TabPage2.Location = New System.Drawing.Point(4, 22)
		Me._sstConvDivTaxas_TabPage2.Name = "_sstConvDivTaxas_TabPage2"
		Me._sstConvDivTaxas_TabPage2.Size = New System.Drawing.Size(769, 296)
		Me._sstConvDivTaxas_TabPage2.TabIndex = 2
		Me._sstConvDivTaxas_TabPage2.Text = "Taxas"
		'
		'_fmeAux_2
		'
		Me._fmeAux_2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_2.Controls.Add(Me.txtVlrTotalTax)
		Me._fmeAux_2.Controls.Add(Me.dtTaxFim)
		Me._fmeAux_2.Controls.Add(Me.dtTaxIni)
		Me._fmeAux_2.Controls.Add(Me.msftax)
		Me._fmeAux_2.Controls.Add(Me._cmbCodigos_2)
		Me._fmeAux_2.Controls.Add(Me._txtValor_2)
		Me._fmeAux_2.Controls.Add(Me._txtReferencia_2)
		Me._fmeAux_2.Controls.Add(Me._lblAuxG_2)
		Me._fmeAux_2.Controls.Add(Me._lblAuxE_2)
		Me._fmeAux_2.Controls.Add(Me._lblAuxF_2)
		Me._fmeAux_2.Controls.Add(Me._lblAuxB_2)
		Me._fmeAux_2.Controls.Add(Me._lblAuxA_2)
		Me._fmeAux_2.Controls.Add(Me._lblAuxC_2)
		Me._fmeAux_2.Controls.Add(Me._lblAuxD_2)
		Me._fmeAux_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
		Me._fmeAux_2.Location = New System.Drawing.Point(8, 1)
		Me._fmeAux_2.Name = "_fmeAux_2"
		Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_2.Size = New System.Drawing.Size(758, 291)
		Me._fmeAux_2.TabIndex = 73
		Me._fmeAux_2.TabStop = False
		Me._fmeAux_2.Text = "Taxas"
		'
		'txtVlrTotalTax
		'
		Me.txtVlrTotalTax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtVlrTotalTax.Location = New System.Drawing.Point(649, 267)
		Me.txtVlrTotalTax.Name = "txtVlrTotalTax"
		Me.txtVlrTotalTax.Size = New System.Drawing.Size(106, 24)
		Me.txtVlrTotalTax.TabIndex = 91
		'
		'dtTaxFim
		'
		Me.dtTaxFim.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dtTaxFim.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtTaxFim.Location = New System.Drawing.Point(637, 48)
		Me.dtTaxFim.Name = "dtTaxFim"
		Me.dtTaxFim.Size = New System.Drawing.Size(112, 24)
		Me.dtTaxFim.TabIndex = 90
		'
		'dtTaxIni
		'
		Me.dtTaxIni.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dtTaxIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtTaxIni.Location = New System.Drawing.Point(637, 19)
		Me.dtTaxIni.Name = "dtTaxIni"
		Me.dtTaxIni.Size = New System.Drawing.Size(112, 24)
		Me.dtTaxIni.TabIndex = 89
		'
		'msftax
		'
		Me.msftax.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.msftax.Location = New System.Drawing.Point(11, 84)
		Me.msftax.Name = "msftax"
		Me.msftax.OcxState = CType(resources.GetObject("msftax.OcxState"), System.Windows.Forms.AxHost.State)
		Me.msftax.Size = New System.Drawing.Size(744, 172)
		Me.msftax.TabIndex = 88
		'
		'_cmbCodigos_2
		'
		Me._cmbCodigos_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._cmbCodigos_2.BackColor = System.Drawing.SystemColors.Window
		Me._cmbCodigos_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmbCodigos_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cmbCodigos_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbCodigos.SetIndex(Me._cmbCodigos_2, CType(2, Short))
		Me._cmbCodigos_2.Location = New System.Drawing.Point(85, 19)
		Me._cmbCodigos_2.Name = "_cmbCodigos_2"
		Me._cmbCodigos_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmbCodigos_2.Size = New System.Drawing.Size(370, 25)
		Me._cmbCodigos_2.TabIndex = 75
		'
		'_txtValor_2
		'
		Me._txtValor_2.AcceptsReturn = True
		Me._txtValor_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._txtValor_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtValor_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtValor_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtValor.SetIndex(Me._txtValor_2, CType(2, Short))
		Me._txtValor_2.Location = New System.Drawing.Point(507, 19)
		Me._txtValor_2.MaxLength = 0
		Me._txtValor_2.Name = "_txtValor_2"
		Me._txtValor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtValor_2.Size = New System.Drawing.Size(73, 24)
		Me._txtValor_2.TabIndex = 77
		Me._txtValor_2.Text = "0,00"
		Me._txtValor_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtReferencia_2
		'
		Me._txtReferencia_2.AcceptsReturn = True
		Me._txtReferencia_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._txtReferencia_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtReferencia_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReferencia_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtReferencia.SetIndex(Me._txtReferencia_2, CType(2, Short))
		Me._txtReferencia_2.Location = New System.Drawing.Point(85, 44)
		Me._txtReferencia_2.MaxLength = 70
		Me._txtReferencia_2.Name = "_txtReferencia_2"
		Me._txtReferencia_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReferencia_2.Size = New System.Drawing.Size(497, 24)
		Me._txtReferencia_2.TabIndex = 79
		'
		'_lblAuxG_2
		'
		Me._lblAuxG_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAuxG_2.AutoSize = True
		Me._lblAuxG_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxG_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxG_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxG_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxG.SetIndex(Me._lblAuxG_2, CType(2, Short))
		Me._lblAuxG_2.Location = New System.Drawing.Point(572, 270)
		Me._lblAuxG_2.Name = "_lblAuxG_2"
		Me._lblAuxG_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxG_2.Size = New System.Drawing.Size(88, 17)
		Me._lblAuxG_2.TabIndex = 86
		Me._lblAuxG_2.Text = "Valor Total:"
		'
		'_lblAuxE_2
		'
		Me._lblAuxE_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAuxE_2.AutoSize = True
		Me._lblAuxE_2.BackColor = System.Drawing.Color.Transparent
		Me._lblAuxE_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxE_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxE.SetIndex(Me._lblAuxE_2, CType(2, Short))
		Me._lblAuxE_2.Location = New System.Drawing.Point(587, 23)
		Me._lblAuxE_2.Name = "_lblAuxE_2"
		Me._lblAuxE_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxE_2.Size = New System.Drawing.Size(53, 17)
		Me._lblAuxE_2.TabIndex = 80
		Me._lblAuxE_2.Text = "Inicial:"
		'
		'_lblAuxF_2
		'
		Me._lblAuxF_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAuxF_2.AutoSize = True
		Me._lblAuxF_2.BackColor = System.Drawing.Color.Transparent
		Me._lblAuxF_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxF_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxF.SetIndex(Me._lblAuxF_2, CType(2, Short))
		Me._lblAuxF_2.Location = New System.Drawing.Point(595, 48)
		Me._lblAuxF_2.Name = "_lblAuxF_2"
		Me._lblAuxF_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxF_2.Size = New System.Drawing.Size(44, 17)
		Me._lblAuxF_2.TabIndex = 82
		Me._lblAuxF_2.Text = "Final:"
		'
		'_lblAuxB_2
		'
		Me._lblAuxB_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._lblAuxB_2.AutoSize = True
		Me._lblAuxB_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxB_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxB_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxB.SetIndex(Me._lblAuxB_2, CType(2, Short))
		Me._lblAuxB_2.Location = New System.Drawing.Point(462, 23)
		Me._lblAuxB_2.Name = "_lblAuxB_2"
		Me._lblAuxB_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxB_2.Size = New System.Drawing.Size(44, 17)
		Me._lblAuxB_2.TabIndex = 76
		Me._lblAuxB_2.Text = "Valor"
		'
		'_lblAuxA_2
		'
		Me._lblAuxA_2.AutoSize = True
		Me._lblAuxA_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxA_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxA_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxA.SetIndex(Me._lblAuxA_2, CType(2, Short))
		Me._lblAuxA_2.Location = New System.Drawing.Point(8, 23)
		Me._lblAuxA_2.Name = "_lblAuxA_2"
		Me._lblAuxA_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxA_2.Size = New System.Drawing.Size(53, 17)
		Me._lblAuxA_2.TabIndex = 74
		Me._lblAuxA_2.Text = "Taxas:"
		'
		'_lblAuxC_2
		'
		Me._lblAuxC_2.AutoSize = True
		Me._lblAuxC_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxC_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxC_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxC.SetIndex(Me._lblAuxC_2, CType(2, Short))
		Me._lblAuxC_2.Location = New System.Drawing.Point(8, 48)
		Me._lblAuxC_2.Name = "_lblAuxC_2"
		Me._lblAuxC_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxC_2.Size = New System.Drawing.Size(85, 17)
		Me._lblAuxC_2.TabIndex = 78
		Me._lblAuxC_2.Text = "Referência:"
		'
		'_lblAuxD_2
		'
		Me._lblAuxD_2.AutoSize = True
		Me._lblAuxD_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxD_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxD_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxD.SetIndex(Me._lblAuxD_2, CType(2, Short))
		Me._lblAuxD_2.Location = New System.Drawing.Point(8, 65)
		Me._lblAuxD_2.Name = "_lblAuxD_2"
		Me._lblAuxD_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxD_2.Size = New System.Drawing.Size(189, 17)
		Me._lblAuxD_2.TabIndex = 84
		Me._lblAuxD_2.Text = "Lista das taxas solicitados:"
		'
		'_sstConvDivTaxas_TabPage3
		'
		Me._sstConvDivTaxas_TabPage3.Controls.Add(Me._fmeAux_3)
		Me._sstConvDivTaxas_TabPage3.Location = New System.Drawing.Point(4, 22)
		Me._sstConvDivTaxas_TabPage3.Name = "_sstConvDivTaxas_TabPage3"
		Me._sstConvDivTaxas_TabPage3.Size = New System.Drawing.Size(769, 296)
		Me._sstConvDivTaxas_TabPage3.TabIndex = 3
		Me._sstConvDivTaxas_TabPage3.Text = "Parcelamentos"
		'
		'_fmeAux_3
		'
		Me._fmeAux_3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me._fmeAux_3.Controls.Add(Me.btnSalvarParc)
		Me._fmeAux_3.Controls.Add(Me.txtR)
		Me._fmeAux_3.Controls.Add(Me.txtDR)
		Me._fmeAux_3.Controls.Add(Me.txtDC)
		Me._fmeAux_3.Controls.Add(Me.txtNP)
		Me._fmeAux_3.Controls.Add(Me.txtAMF)
		Me._fmeAux_3.Controls.Add(Me.txtP)
		Me._fmeAux_3.Controls.Add(Me.Label7)
		Me._fmeAux_3.Controls.Add(Me.Label8)
		Me._fmeAux_3.Controls.Add(Me.Label9)
		Me._fmeAux_3.Controls.Add(Me.Label6)
		Me._fmeAux_3.Controls.Add(Me.Label5)
		Me._fmeAux_3.Controls.Add(Me.Label4)
		Me._fmeAux_3.Controls.Add(Me.Label3)
		Me._fmeAux_3.Controls.Add(Me.txtValorParc)
		Me._fmeAux_3.Controls.Add(Me.Label2)
		Me._fmeAux_3.Controls.Add(Me.msfParc)
		Me._fmeAux_3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_3.Location = New System.Drawing.Point(8, 1)
		Me._fmeAux_3.Name = "_fmeAux_3"
		Me._fmeAux_3.Size = New System.Drawing.Size(756, 291)
		Me._fmeAux_3.TabIndex = 0
		Me._fmeAux_3.TabStop = False
		Me._fmeAux_3.Text = "Parcelamentos"
		'
		'btnSalvarParc
		'
		Me.btnSalvarParc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnSalvarParc.BackColor = System.Drawing.SystemColors.Control
		Me.btnSalvarParc.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnSalvarParc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnSalvarParc.Location = New System.Drawing.Point(671, 31)
		Me.btnSalvarParc.Name = "btnSalvarParc"
		Me.btnSalvarParc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnSalvarParc.Size = New System.Drawing.Size(81, 27)
		Me.btnSalvarParc.TabIndex = 103
		Me.btnSalvarParc.Text = "&Salvar"
		Me.btnSalvarParc.UseVisualStyleBackColor = False
		'
		'txtR
		'
		Me.txtR.Enabled = False
		Me.txtR.Location = New System.Drawing.Point(232, 37)
		Me.txtR.Name = "txtR"
		Me.txtR.Size = New System.Drawing.Size(60, 24)
		Me.txtR.TabIndex = 62
		Me.txtR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtDR
		'
		Me.txtDR.Enabled = False
		Me.txtDR.Location = New System.Drawing.Point(120, 37)
		Me.txtDR.Name = "txtDR"
		Me.txtDR.Size = New System.Drawing.Size(101, 24)
		Me.txtDR.TabIndex = 61
		Me.txtDR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtDC
		'
		Me.txtDC.Enabled = False
		Me.txtDC.Location = New System.Drawing.Point(8, 37)
		Me.txtDC.Name = "txtDC"
		Me.txtDC.Size = New System.Drawing.Size(101, 24)
		Me.txtDC.TabIndex = 60
		Me.txtDC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtNP
		'
		Me.txtNP.Enabled = False
		Me.txtNP.Location = New System.Drawing.Point(586, 37)
		Me.txtNP.Name = "txtNP"
		Me.txtNP.Size = New System.Drawing.Size(67, 24)
		Me.txtNP.TabIndex = 59
		Me.txtNP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtAMF
		'
		Me.txtAMF.Enabled = False
		Me.txtAMF.Location = New System.Drawing.Point(477, 37)
		Me.txtAMF.Name = "txtAMF"
		Me.txtAMF.Size = New System.Drawing.Size(99, 24)
		Me.txtAMF.TabIndex = 58
		Me.txtAMF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtP
		'
		Me.txtP.Enabled = False
		Me.txtP.Location = New System.Drawing.Point(395, 37)
		Me.txtP.Name = "txtP"
		Me.txtP.Size = New System.Drawing.Size(71, 24)
		Me.txtP.TabIndex = 57
		Me.txtP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(583, 21)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(80, 17)
		Me.Label7.TabIndex = 56
		Me.Label7.Text = "Nº Parcela"
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(472, 21)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(120, 17)
		Me.Label8.TabIndex = 55
		Me.Label8.Text = "Ano/Mês Fatura"
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(389, 21)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(87, 17)
		Me.Label9.TabIndex = 54
		Me.Label9.Text = "Pagamento"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(224, 21)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(80, 17)
		Me.Label6.TabIndex = 53
		Me.Label6.Text = "Referência"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(110, 21)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(116, 17)
		Me.Label5.TabIndex = 52
		Me.Label5.Text = "Data Referência"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(5, 21)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(107, 17)
		Me.Label4.TabIndex = 51
		Me.Label4.Text = "Data Cadastro"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(303, 21)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(44, 17)
		Me.Label3.TabIndex = 50
		Me.Label3.Text = "Valor"
		'
		'txtValorParc
		'
		Me.txtValorParc.AcceptsReturn = True
		Me.txtValorParc.BackColor = System.Drawing.SystemColors.Window
		Me.txtValorParc.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtValorParc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtValorParc.Location = New System.Drawing.Point(303, 37)
		Me.txtValorParc.MaxLength = 0
		Me.txtValorParc.Name = "txtValorParc"
		Me.txtValorParc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtValorParc.Size = New System.Drawing.Size(81, 24)
		Me.txtValorParc.TabIndex = 49
		Me.txtValorParc.Text = "0,00"
		Me.txtValorParc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(11, -92)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(44, 17)
		Me.Label2.TabIndex = 48
		Me.Label2.Text = "Valor"
		'
		'msfParc
		'
		Me.msfParc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.msfParc.Location = New System.Drawing.Point(3, 64)
		Me.msfParc.Name = "msfParc"
		Me.msfParc.OcxState = CType(resources.GetObject("msfParc.OcxState"), System.Windows.Forms.AxHost.State)
		Me.msfParc.Size = New System.Drawing.Size(747, 224)
		Me.msfParc.TabIndex = 0
		'
		'_sstConvDivTaxas_TabPage4
		'
		Me._sstConvDivTaxas_TabPage4.Controls.Add(Me.GroupBox1)
		Me._sstConvDivTaxas_TabPage4.Location = New System.Drawing.Point(4, 22)
		Me._sstConvDivTaxas_TabPage4.Name = "_sstConvDivTaxas_TabPage4"
		Me._sstConvDivTaxas_TabPage4.Size = New System.Drawing.Size(769, 296)
		Me._sstConvDivTaxas_TabPage4.TabIndex = 4
		Me._sstConvDivTaxas_TabPage4.Text = "Multas e Juros"
		Me._sstConvDivTaxas_TabPage4.UseVisualStyleBackColor = True
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.msfMultJur)
		Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(769, 296)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Multas e Juros"
		'
		'msfMultJur
		'
		Me.msfMultJur.Dock = System.Windows.Forms.DockStyle.Fill
		Me.msfMultJur.Location = New System.Drawing.Point(3, 20)
		Me.msfMultJur.Name = "msfMultJur"
		Me.msfMultJur.OcxState = CType(resources.GetObject("msfMultJur.OcxState"), System.Windows.Forms.AxHost.State)
		Me.msfMultJur.Size = New System.Drawing.Size(763, 273)
		Me.msfMultJur.TabIndex = 0
		'
		'cmdIns
		'
		Me.cmdIns.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdIns.Location = New System.Drawing.Point(8, 494)
		Me.cmdIns.Name = "cmdIns"
		Me.cmdIns.Size = New System.Drawing.Size(68, 29)
		Me.cmdIns.TabIndex = 103
		Me.cmdIns.Text = "Adicionar"
		Me.cmdIns.UseVisualStyleBackColor = False
		'
		'cmdAlt
		'
		Me.cmdAlt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdAlt.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAlt.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAlt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAlt.Location = New System.Drawing.Point(82, 495)
		Me.cmdAlt.Name = "cmdAlt"
		Me.cmdAlt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAlt.Size = New System.Drawing.Size(81, 29)
		Me.cmdAlt.TabIndex = 100
		Me.cmdAlt.Text = "&Alterar"
		Me.cmdAlt.UseVisualStyleBackColor = False
		'
		'cmdCancela
		'
		Me.cmdCancela.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdCancela.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancela.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancela.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancela.Location = New System.Drawing.Point(256, 493)
		Me.cmdCancela.Name = "cmdCancela"
		Me.cmdCancela.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancela.Size = New System.Drawing.Size(81, 30)
		Me.cmdCancela.TabIndex = 102
		Me.cmdCancela.Text = "&Cancelar"
		Me.cmdCancela.UseVisualStyleBackColor = False
		'
		'cmdDel
		'
		Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdDel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDel.Location = New System.Drawing.Point(169, 494)
		Me.cmdDel.Name = "cmdDel"
		Me.cmdDel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDel.Size = New System.Drawing.Size(81, 29)
		Me.cmdDel.TabIndex = 101
		Me.cmdDel.Text = "&Remover"
		Me.cmdDel.UseVisualStyleBackColor = False
		'
		'BarcodeXML1
		'
		Me.BarcodeXML1.DataSetName = "BarcodeXML"
		Me.BarcodeXML1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
		'
		'frmConvenios
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(784, 561)
		Me.Controls.Add(Me.cmdIns)
		Me.Controls.Add(Me.cmdAlt)
		Me.Controls.Add(Me.cmdCancela)
		Me.Controls.Add(Me.cmdDel)
		Me.Controls.Add(Me.fmeSelecao)
		Me.Controls.Add(Me.cmdSalvar)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.fmeIndentificacao)
		Me.Controls.Add(Me.fmeFiltro)
		Me.Controls.Add(Me.sstConvDivTaxas)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(26, 210)
		Me.MinimizeBox = False
		Me.Name = "frmConvenios"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Convênios e Diversos"
		Me.fmeSelecao.ResumeLayout(False)
		Me.fmeIndentificacao.ResumeLayout(False)
		Me.fmeIndentificacao.PerformLayout()
		Me.fmeFiltro.ResumeLayout(False)
		Me.fmeFiltro.PerformLayout()
		Me.sstConvDivTaxas.ResumeLayout(False)
		Me._sstConvDivTaxas_TabPage0.ResumeLayout(False)
		Me._fmeAux_0.ResumeLayout(False)
		Me._fmeAux_0.PerformLayout()
		CType(Me.msfConv, System.ComponentModel.ISupportInitialize).EndInit()
		Me._sstConvDivTaxas_TabPage1.ResumeLayout(False)
		Me._fmeAux_1.ResumeLayout(False)
		Me._fmeAux_1.PerformLayout()
		CType(Me.msfDiv, System.ComponentModel.ISupportInitialize).EndInit()
		Me._sstConvDivTaxas_TabPage2.ResumeLayout(False)
		Me._fmeAux_2.ResumeLayout(False)
		Me._fmeAux_2.PerformLayout()
		CType(Me.msftax, System.ComponentModel.ISupportInitialize).EndInit()
		Me._sstConvDivTaxas_TabPage3.ResumeLayout(False)
		Me._fmeAux_3.ResumeLayout(False)
		Me._fmeAux_3.PerformLayout()
		CType(Me.msfParc, System.ComponentModel.ISupportInitialize).EndInit()
		Me._sstConvDivTaxas_TabPage4.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		CType(Me.msfMultJur, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmbCodigos, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAuxA, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAuxB, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAuxC, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAuxD, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAuxE, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAuxF, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAuxG, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblValorTotal, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.opbSelecao, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtReferencia, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtValor, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.BarcodeXML1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
