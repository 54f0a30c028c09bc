Partial Class frmConsultaFaturas
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsultaFaturas))
        Me.RoundRectGroupBox2 = New dalmera.UI.Desktop.RoundRectGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvFaturas = New System.Windows.Forms.DataGridView()
        Me.cZLC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cRota = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cSequencia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cMatricula = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cNome = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cNumNF = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDataVencimento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cMesAnoFaturamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cAnoMesFaturamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cGrupo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cFase = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cCodClasse = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cSubGrupo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cClasse = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cSubClasse = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cConsumoLidoKWh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cConsumoFaturadoKWh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cConsumoFaturadoVlr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cConsumoLidoPontaKWh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cConsumoFaturadoPontaKWh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cConsumoFaturadoPontaVlr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cConsumoLidoFPontaKWh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cConsumoFaturadoFPontaKWh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cConsumoFaturadoFPontaVlr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cReversoLido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cReversoPontaLido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cReversoFPontaLido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDemandaMedidaPonta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDemandaContratadaPonta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDemandaFaturadaPonta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDemandaUltrapassadaPonta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDemandaMedidaFPonta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDemandaContratadaFPonta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDemandaFaturadaFPonta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDemandaUltrapassadaFPonta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cReativoPonta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cReativoFPonta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cBaseCalcICMS1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cAliqICMS1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cValorICMS1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cBaseCalcICMS2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cAliqICMS2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cValorICMS2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cBaseCalcPIS_COFINS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cAliqPIS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cValorPIS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cAliqCOFINS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cValorCOFINS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cValorMulta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cValorJuros = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cValorCorrecao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cValorIluminacaoPublica = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cValorSubvencao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cValorDiversos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cValorDevolucoes = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cMediaLida = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cMediaLidaPonta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cMediaLidaFPonta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cSituacao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDataPagamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDataCancelamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cMotivoCancelamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cUsuarioCancelamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cRefaturada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cRefaturadaNF = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cMesAnoRefaturada = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cMicrogeracao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cMicrogeracaoDistribuida = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cGrupoGD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cCustoDisponibilidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cValorLiquido = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cValorTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cIsentoICMS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cFaturaMobile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpMesAnoAte = New dalmera.UI.Desktop.dtpAnoMes()
        Me.dtpMesAnoDe = New dalmera.UI.Desktop.dtpAnoMes()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnLimpar = New System.Windows.Forms.Button()
        Me.btnRelatorio = New System.Windows.Forms.Button()
        Me.btnConsultar = New System.Windows.Forms.Button()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkMobileNAO = New System.Windows.Forms.CheckBox()
        Me.chkMobileSIM = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.rdbEmFaturamento = New System.Windows.Forms.RadioButton()
        Me.rdbFaturadas = New System.Windows.Forms.RadioButton()
        Me.chkRelatorioConferenciaMensal = New System.Windows.Forms.CheckBox()
        Me.btnExportaExcel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpFiltroColuna = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtFiltroColuna = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbColunas = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnFiltrarColuna = New System.Windows.Forms.Button()
        Me.btnLimparFiltrar = New System.Windows.Forms.Button()
        Me.rdbDiferente = New System.Windows.Forms.RadioButton()
        Me.rdbAbaixo = New System.Windows.Forms.RadioButton()
        Me.rdbIgual = New System.Windows.Forms.RadioButton()
        Me.rdbAcima = New System.Windows.Forms.RadioButton()
        Me.rdbContem = New System.Windows.Forms.RadioButton()
        Me.localizar = New dalmera.UI.Desktop.LocalizadorIgualExcel()
        Me.lblTotFaturasTexto = New System.Windows.Forms.Label()
        Me.lblQtdFaturasTexto = New System.Windows.Forms.Label()
        Me.lblQtdFaturas = New System.Windows.Forms.Label()
        Me.lblTotFaturas = New System.Windows.Forms.Label()
        Me.fbdExportar = New System.Windows.Forms.FolderBrowserDialog()
        Me.RoundRectGroupBox2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgvFaturas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.grpFiltroColuna.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'RoundRectGroupBox2
        '
        Me.RoundRectGroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RoundRectGroupBox2.Controls.Add(Me.TableLayoutPanel1)
        Me.RoundRectGroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.RoundRectGroupBox2.Name = "RoundRectGroupBox2"
        Me.RoundRectGroupBox2.Size = New System.Drawing.Size(1025, 416)
        Me.RoundRectGroupBox2.TabIndex = 0
        Me.RoundRectGroupBox2.TabStop = False
        Me.RoundRectGroupBox2.Text = "RoundRectGroupBox2"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.dgvFaturas, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 9)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1013, 401)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'dgvFaturas
        '
        Me.dgvFaturas.AllowUserToAddRows = False
        Me.dgvFaturas.AllowUserToDeleteRows = False
        Me.dgvFaturas.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvFaturas.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvFaturas.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvFaturas.BackgroundColor = System.Drawing.Color.White
        Me.dgvFaturas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvFaturas.ColumnHeadersHeight = 29
        Me.dgvFaturas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cZLC, Me.cRota, Me.cSequencia, Me.cMatricula, Me.cNome, Me.cNumNF, Me.cDataVencimento, Me.cMesAnoFaturamento, Me.cAnoMesFaturamento, Me.cGrupo, Me.cFase, Me.cCodClasse, Me.cSubGrupo, Me.cClasse, Me.cSubClasse, Me.cConsumoLidoKWh, Me.cConsumoFaturadoKWh, Me.cConsumoFaturadoVlr, Me.cConsumoLidoPontaKWh, Me.cConsumoFaturadoPontaKWh, Me.cConsumoFaturadoPontaVlr, Me.cConsumoLidoFPontaKWh, Me.cConsumoFaturadoFPontaKWh, Me.cConsumoFaturadoFPontaVlr, Me.cReversoLido, Me.cReversoPontaLido, Me.cReversoFPontaLido, Me.cDemandaMedidaPonta, Me.cDemandaContratadaPonta, Me.cDemandaFaturadaPonta, Me.cDemandaUltrapassadaPonta, Me.cDemandaMedidaFPonta, Me.cDemandaContratadaFPonta, Me.cDemandaFaturadaFPonta, Me.cDemandaUltrapassadaFPonta, Me.cReativoPonta, Me.cReativoFPonta, Me.cBaseCalcICMS1, Me.cAliqICMS1, Me.cValorICMS1, Me.cBaseCalcICMS2, Me.cAliqICMS2, Me.cValorICMS2, Me.cBaseCalcPIS_COFINS, Me.cAliqPIS, Me.cValorPIS, Me.cAliqCOFINS, Me.cValorCOFINS, Me.cValorMulta, Me.cValorJuros, Me.cValorCorrecao, Me.cValorIluminacaoPublica, Me.cValorSubvencao, Me.cValorDiversos, Me.cValorDevolucoes, Me.cMediaLida, Me.cMediaLidaPonta, Me.cMediaLidaFPonta, Me.cSituacao, Me.cDataPagamento, Me.cDataCancelamento, Me.cMotivoCancelamento, Me.cUsuarioCancelamento, Me.cRefaturada, Me.cRefaturadaNF, Me.cMesAnoRefaturada, Me.cMicrogeracao, Me.cMicrogeracaoDistribuida, Me.cGrupoGD, Me.cCustoDisponibilidade, Me.cValorLiquido, Me.cValorTotal, Me.cIsentoICMS, Me.cFaturaMobile})
        Me.dgvFaturas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFaturas.Location = New System.Drawing.Point(3, 109)
        Me.dgvFaturas.Name = "dgvFaturas"
        Me.dgvFaturas.ReadOnly = True
        Me.dgvFaturas.RowHeadersVisible = False
        Me.dgvFaturas.RowHeadersWidth = 51
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvFaturas.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvFaturas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvFaturas.Size = New System.Drawing.Size(1007, 289)
        Me.dgvFaturas.TabIndex = 0
        '
        'cZLC
        '
        Me.cZLC.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cZLC.HeaderText = "ZLC"
        Me.cZLC.MinimumWidth = 6
        Me.cZLC.Name = "cZLC"
        Me.cZLC.ReadOnly = True
        Me.cZLC.Width = 52
        '
        'cRota
        '
        Me.cRota.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cRota.HeaderText = "Rota"
        Me.cRota.MinimumWidth = 6
        Me.cRota.Name = "cRota"
        Me.cRota.ReadOnly = True
        Me.cRota.Width = 55
        '
        'cSequencia
        '
        Me.cSequencia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cSequencia.HeaderText = "Sequencia"
        Me.cSequencia.MinimumWidth = 6
        Me.cSequencia.Name = "cSequencia"
        Me.cSequencia.ReadOnly = True
        Me.cSequencia.Width = 83
        '
        'cMatricula
        '
        Me.cMatricula.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.cMatricula.DefaultCellStyle = DataGridViewCellStyle3
        Me.cMatricula.HeaderText = "Matricula"
        Me.cMatricula.MinimumWidth = 6
        Me.cMatricula.Name = "cMatricula"
        Me.cMatricula.ReadOnly = True
        Me.cMatricula.Width = 75
        '
        'cNome
        '
        Me.cNome.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cNome.HeaderText = "Nome"
        Me.cNome.MinimumWidth = 6
        Me.cNome.Name = "cNome"
        Me.cNome.ReadOnly = True
        Me.cNome.Width = 60
        '
        'cNumNF
        '
        Me.cNumNF.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N0"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.cNumNF.DefaultCellStyle = DataGridViewCellStyle4
        Me.cNumNF.HeaderText = "Num. NF"
        Me.cNumNF.MinimumWidth = 6
        Me.cNumNF.Name = "cNumNF"
        Me.cNumNF.ReadOnly = True
        Me.cNumNF.Width = 74
        '
        'cDataVencimento
        '
        Me.cDataVencimento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.NullValue = Nothing
        Me.cDataVencimento.DefaultCellStyle = DataGridViewCellStyle5
        Me.cDataVencimento.HeaderText = "Data Vencimento"
        Me.cDataVencimento.MinimumWidth = 80
        Me.cDataVencimento.Name = "cDataVencimento"
        Me.cDataVencimento.ReadOnly = True
        Me.cDataVencimento.Width = 114
        '
        'cMesAnoFaturamento
        '
        Me.cMesAnoFaturamento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cMesAnoFaturamento.HeaderText = "Mes/Ano"
        Me.cMesAnoFaturamento.MinimumWidth = 6
        Me.cMesAnoFaturamento.Name = "cMesAnoFaturamento"
        Me.cMesAnoFaturamento.ReadOnly = True
        Me.cMesAnoFaturamento.Width = 76
        '
        'cAnoMesFaturamento
        '
        Me.cAnoMesFaturamento.HeaderText = "Ano Mes"
        Me.cAnoMesFaturamento.MinimumWidth = 6
        Me.cAnoMesFaturamento.Name = "cAnoMesFaturamento"
        Me.cAnoMesFaturamento.ReadOnly = True
        Me.cAnoMesFaturamento.Visible = False
        '
        'cGrupo
        '
        Me.cGrupo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cGrupo.HeaderText = "Grupo"
        Me.cGrupo.MinimumWidth = 6
        Me.cGrupo.Name = "cGrupo"
        Me.cGrupo.ReadOnly = True
        Me.cGrupo.Width = 61
        '
        'cFase
        '
        Me.cFase.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cFase.HeaderText = "Fase"
        Me.cFase.MinimumWidth = 6
        Me.cFase.Name = "cFase"
        Me.cFase.ReadOnly = True
        Me.cFase.Width = 55
        '
        'cCodClasse
        '
        Me.cCodClasse.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cCodClasse.HeaderText = "Cod. Classe"
        Me.cCodClasse.MinimumWidth = 6
        Me.cCodClasse.Name = "cCodClasse"
        Me.cCodClasse.ReadOnly = True
        Me.cCodClasse.Width = 88
        '
        'cSubGrupo
        '
        Me.cSubGrupo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cSubGrupo.HeaderText = "Subgrupo"
        Me.cSubGrupo.MinimumWidth = 6
        Me.cSubGrupo.Name = "cSubGrupo"
        Me.cSubGrupo.ReadOnly = True
        Me.cSubGrupo.Width = 78
        '
        'cClasse
        '
        Me.cClasse.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cClasse.HeaderText = "Classe"
        Me.cClasse.MinimumWidth = 6
        Me.cClasse.Name = "cClasse"
        Me.cClasse.ReadOnly = True
        Me.cClasse.Width = 63
        '
        'cSubClasse
        '
        Me.cSubClasse.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cSubClasse.HeaderText = "Subclasse"
        Me.cSubClasse.MinimumWidth = 6
        Me.cSubClasse.Name = "cSubClasse"
        Me.cSubClasse.ReadOnly = True
        Me.cSubClasse.Width = 81
        '
        'cConsumoLidoKWh
        '
        Me.cConsumoLidoKWh.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N0"
        DataGridViewCellStyle6.NullValue = "0"
        Me.cConsumoLidoKWh.DefaultCellStyle = DataGridViewCellStyle6
        Me.cConsumoLidoKWh.HeaderText = "Consumo Lido (KWh)"
        Me.cConsumoLidoKWh.MinimumWidth = 6
        Me.cConsumoLidoKWh.Name = "cConsumoLidoKWh"
        Me.cConsumoLidoKWh.ReadOnly = True
        Me.cConsumoLidoKWh.Width = 132
        '
        'cConsumoFaturadoKWh
        '
        Me.cConsumoFaturadoKWh.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N0"
        DataGridViewCellStyle7.NullValue = "0"
        Me.cConsumoFaturadoKWh.DefaultCellStyle = DataGridViewCellStyle7
        Me.cConsumoFaturadoKWh.HeaderText = "Consumo Fat. (KWh)"
        Me.cConsumoFaturadoKWh.MinimumWidth = 6
        Me.cConsumoFaturadoKWh.Name = "cConsumoFaturadoKWh"
        Me.cConsumoFaturadoKWh.ReadOnly = True
        Me.cConsumoFaturadoKWh.Width = 130
        '
        'cConsumoFaturadoVlr
        '
        Me.cConsumoFaturadoVlr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N2"
        DataGridViewCellStyle8.NullValue = "0"
        Me.cConsumoFaturadoVlr.DefaultCellStyle = DataGridViewCellStyle8
        Me.cConsumoFaturadoVlr.HeaderText = "Consumo Fat. (R$)"
        Me.cConsumoFaturadoVlr.MinimumWidth = 6
        Me.cConsumoFaturadoVlr.Name = "cConsumoFaturadoVlr"
        Me.cConsumoFaturadoVlr.ReadOnly = True
        Me.cConsumoFaturadoVlr.Width = 120
        '
        'cConsumoLidoPontaKWh
        '
        Me.cConsumoLidoPontaKWh.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N0"
        DataGridViewCellStyle9.NullValue = "0"
        Me.cConsumoLidoPontaKWh.DefaultCellStyle = DataGridViewCellStyle9
        Me.cConsumoLidoPontaKWh.HeaderText = "Consumo Lido Ponta (KWh)"
        Me.cConsumoLidoPontaKWh.MinimumWidth = 6
        Me.cConsumoLidoPontaKWh.Name = "cConsumoLidoPontaKWh"
        Me.cConsumoLidoPontaKWh.ReadOnly = True
        Me.cConsumoLidoPontaKWh.Width = 163
        '
        'cConsumoFaturadoPontaKWh
        '
        Me.cConsumoFaturadoPontaKWh.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N0"
        DataGridViewCellStyle10.NullValue = "0"
        Me.cConsumoFaturadoPontaKWh.DefaultCellStyle = DataGridViewCellStyle10
        Me.cConsumoFaturadoPontaKWh.HeaderText = "Consumo Fat. Ponta (KWh)"
        Me.cConsumoFaturadoPontaKWh.MinimumWidth = 6
        Me.cConsumoFaturadoPontaKWh.Name = "cConsumoFaturadoPontaKWh"
        Me.cConsumoFaturadoPontaKWh.ReadOnly = True
        Me.cConsumoFaturadoPontaKWh.Width = 161
        '
        'cConsumoFaturadoPontaVlr
        '
        Me.cConsumoFaturadoPontaVlr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "N2"
        DataGridViewCellStyle11.NullValue = "0"
        Me.cConsumoFaturadoPontaVlr.DefaultCellStyle = DataGridViewCellStyle11
        Me.cConsumoFaturadoPontaVlr.HeaderText = "Consumo Fat. Ponta (R$)"
        Me.cConsumoFaturadoPontaVlr.MinimumWidth = 6
        Me.cConsumoFaturadoPontaVlr.Name = "cConsumoFaturadoPontaVlr"
        Me.cConsumoFaturadoPontaVlr.ReadOnly = True
        Me.cConsumoFaturadoPontaVlr.Width = 151
        '
        'cConsumoLidoFPontaKWh
        '
        Me.cConsumoLidoFPontaKWh.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N2"
        DataGridViewCellStyle12.NullValue = "0"
        Me.cConsumoLidoFPontaKWh.DefaultCellStyle = DataGridViewCellStyle12
        Me.cConsumoLidoFPontaKWh.HeaderText = "Consumo Lido F. Ponta (KWh)"
        Me.cConsumoLidoFPontaKWh.MinimumWidth = 6
        Me.cConsumoLidoFPontaKWh.Name = "cConsumoLidoFPontaKWh"
        Me.cConsumoLidoFPontaKWh.ReadOnly = True
        Me.cConsumoLidoFPontaKWh.Width = 175
        '
        'cConsumoFaturadoFPontaKWh
        '
        Me.cConsumoFaturadoFPontaKWh.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N2"
        DataGridViewCellStyle13.NullValue = "0"
        Me.cConsumoFaturadoFPontaKWh.DefaultCellStyle = DataGridViewCellStyle13
        Me.cConsumoFaturadoFPontaKWh.HeaderText = "Consumo Fat. F. Ponta (KWh)"
        Me.cConsumoFaturadoFPontaKWh.MinimumWidth = 6
        Me.cConsumoFaturadoFPontaKWh.Name = "cConsumoFaturadoFPontaKWh"
        Me.cConsumoFaturadoFPontaKWh.ReadOnly = True
        Me.cConsumoFaturadoFPontaKWh.Width = 173
        '
        'cConsumoFaturadoFPontaVlr
        '
        Me.cConsumoFaturadoFPontaVlr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "N2"
        DataGridViewCellStyle14.NullValue = "0"
        Me.cConsumoFaturadoFPontaVlr.DefaultCellStyle = DataGridViewCellStyle14
        Me.cConsumoFaturadoFPontaVlr.HeaderText = "Consumo Fat. F. Ponta (R$)"
        Me.cConsumoFaturadoFPontaVlr.MinimumWidth = 6
        Me.cConsumoFaturadoFPontaVlr.Name = "cConsumoFaturadoFPontaVlr"
        Me.cConsumoFaturadoFPontaVlr.ReadOnly = True
        Me.cConsumoFaturadoFPontaVlr.Width = 163
        '
        'cReversoLido
        '
        Me.cReversoLido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "N0"
        DataGridViewCellStyle15.NullValue = "0"
        Me.cReversoLido.DefaultCellStyle = DataGridViewCellStyle15
        Me.cReversoLido.HeaderText = "Reverso Lido (KWh)"
        Me.cReversoLido.MinimumWidth = 6
        Me.cReversoLido.Name = "cReversoLido"
        Me.cReversoLido.ReadOnly = True
        Me.cReversoLido.Width = 128
        '
        'cReversoPontaLido
        '
        Me.cReversoPontaLido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "N0"
        DataGridViewCellStyle16.NullValue = "0"
        Me.cReversoPontaLido.DefaultCellStyle = DataGridViewCellStyle16
        Me.cReversoPontaLido.HeaderText = "Reverso Lido Ponta (KWh)"
        Me.cReversoPontaLido.MinimumWidth = 6
        Me.cReversoPontaLido.Name = "cReversoPontaLido"
        Me.cReversoPontaLido.ReadOnly = True
        Me.cReversoPontaLido.Width = 159
        '
        'cReversoFPontaLido
        '
        Me.cReversoFPontaLido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Format = "N0"
        DataGridViewCellStyle17.NullValue = "0"
        Me.cReversoFPontaLido.DefaultCellStyle = DataGridViewCellStyle17
        Me.cReversoFPontaLido.HeaderText = "Reverso Lido F. Ponta (KWh)"
        Me.cReversoFPontaLido.MinimumWidth = 6
        Me.cReversoFPontaLido.Name = "cReversoFPontaLido"
        Me.cReversoFPontaLido.ReadOnly = True
        Me.cReversoFPontaLido.Width = 171
        '
        'cDemandaMedidaPonta
        '
        Me.cDemandaMedidaPonta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle18.Format = "N2"
        DataGridViewCellStyle18.NullValue = "0"
        Me.cDemandaMedidaPonta.DefaultCellStyle = DataGridViewCellStyle18
        Me.cDemandaMedidaPonta.HeaderText = "Dem. Lida Ponta"
        Me.cDemandaMedidaPonta.Name = "cDemandaMedidaPonta"
        Me.cDemandaMedidaPonta.ReadOnly = True
        Me.cDemandaMedidaPonta.Width = 111
        '
        'cDemandaContratadaPonta
        '
        Me.cDemandaContratadaPonta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.Format = "N2"
        DataGridViewCellStyle19.NullValue = "0"
        Me.cDemandaContratadaPonta.DefaultCellStyle = DataGridViewCellStyle19
        Me.cDemandaContratadaPonta.HeaderText = "Dem. Contr. Ponta"
        Me.cDemandaContratadaPonta.Name = "cDemandaContratadaPonta"
        Me.cDemandaContratadaPonta.ReadOnly = True
        Me.cDemandaContratadaPonta.Width = 119
        '
        'cDemandaFaturadaPonta
        '
        Me.cDemandaFaturadaPonta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "N2"
        DataGridViewCellStyle20.NullValue = "0"
        Me.cDemandaFaturadaPonta.DefaultCellStyle = DataGridViewCellStyle20
        Me.cDemandaFaturadaPonta.HeaderText = "Dem. Fat. Ponta"
        Me.cDemandaFaturadaPonta.Name = "cDemandaFaturadaPonta"
        Me.cDemandaFaturadaPonta.ReadOnly = True
        Me.cDemandaFaturadaPonta.Width = 109
        '
        'cDemandaUltrapassadaPonta
        '
        Me.cDemandaUltrapassadaPonta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "N2"
        DataGridViewCellStyle21.NullValue = "0"
        Me.cDemandaUltrapassadaPonta.DefaultCellStyle = DataGridViewCellStyle21
        Me.cDemandaUltrapassadaPonta.HeaderText = "Dem. Ultr. Ponta"
        Me.cDemandaUltrapassadaPonta.Name = "cDemandaUltrapassadaPonta"
        Me.cDemandaUltrapassadaPonta.ReadOnly = True
        Me.cDemandaUltrapassadaPonta.Width = 110
        '
        'cDemandaMedidaFPonta
        '
        Me.cDemandaMedidaFPonta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Format = "N2"
        DataGridViewCellStyle22.NullValue = "0"
        Me.cDemandaMedidaFPonta.DefaultCellStyle = DataGridViewCellStyle22
        Me.cDemandaMedidaFPonta.HeaderText = "Dem. Lida F.Ponta"
        Me.cDemandaMedidaFPonta.Name = "cDemandaMedidaFPonta"
        Me.cDemandaMedidaFPonta.ReadOnly = True
        Me.cDemandaMedidaFPonta.Width = 120
        '
        'cDemandaContratadaFPonta
        '
        Me.cDemandaContratadaFPonta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "N2"
        DataGridViewCellStyle23.NullValue = "0"
        Me.cDemandaContratadaFPonta.DefaultCellStyle = DataGridViewCellStyle23
        Me.cDemandaContratadaFPonta.HeaderText = "Dem. Contr. F.Ponta"
        Me.cDemandaContratadaFPonta.Name = "cDemandaContratadaFPonta"
        Me.cDemandaContratadaFPonta.ReadOnly = True
        Me.cDemandaContratadaFPonta.Width = 128
        '
        'cDemandaFaturadaFPonta
        '
        Me.cDemandaFaturadaFPonta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle24.Format = "N2"
        DataGridViewCellStyle24.NullValue = "0"
        Me.cDemandaFaturadaFPonta.DefaultCellStyle = DataGridViewCellStyle24
        Me.cDemandaFaturadaFPonta.HeaderText = "Dem. Fat. F.Ponta"
        Me.cDemandaFaturadaFPonta.Name = "cDemandaFaturadaFPonta"
        Me.cDemandaFaturadaFPonta.ReadOnly = True
        Me.cDemandaFaturadaFPonta.Width = 118
        '
        'cDemandaUltrapassadaFPonta
        '
        Me.cDemandaUltrapassadaFPonta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Format = "N2"
        DataGridViewCellStyle25.NullValue = "0"
        Me.cDemandaUltrapassadaFPonta.DefaultCellStyle = DataGridViewCellStyle25
        Me.cDemandaUltrapassadaFPonta.HeaderText = "Dem. Ultr. F.Ponta"
        Me.cDemandaUltrapassadaFPonta.Name = "cDemandaUltrapassadaFPonta"
        Me.cDemandaUltrapassadaFPonta.ReadOnly = True
        Me.cDemandaUltrapassadaFPonta.Width = 119
        '
        'cReativoPonta
        '
        Me.cReativoPonta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.Format = "N2"
        DataGridViewCellStyle26.NullValue = "0"
        Me.cReativoPonta.DefaultCellStyle = DataGridViewCellStyle26
        Me.cReativoPonta.HeaderText = "Reativo Ponta"
        Me.cReativoPonta.Name = "cReativoPonta"
        Me.cReativoPonta.ReadOnly = True
        '
        'cReativoFPonta
        '
        Me.cReativoFPonta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.Format = "N2"
        DataGridViewCellStyle27.NullValue = "0"
        Me.cReativoFPonta.DefaultCellStyle = DataGridViewCellStyle27
        Me.cReativoFPonta.HeaderText = "Reativo F.Ponta"
        Me.cReativoFPonta.Name = "cReativoFPonta"
        Me.cReativoFPonta.ReadOnly = True
        Me.cReativoFPonta.Width = 109
        '
        'cBaseCalcICMS1
        '
        Me.cBaseCalcICMS1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle28.Format = "N2"
        DataGridViewCellStyle28.NullValue = "0"
        Me.cBaseCalcICMS1.DefaultCellStyle = DataGridViewCellStyle28
        Me.cBaseCalcICMS1.HeaderText = "Base ICMS FX01"
        Me.cBaseCalcICMS1.MinimumWidth = 6
        Me.cBaseCalcICMS1.Name = "cBaseCalcICMS1"
        Me.cBaseCalcICMS1.ReadOnly = True
        Me.cBaseCalcICMS1.Width = 113
        '
        'cAliqICMS1
        '
        Me.cAliqICMS1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle29.Format = "N2"
        DataGridViewCellStyle29.NullValue = "0"
        Me.cAliqICMS1.DefaultCellStyle = DataGridViewCellStyle29
        Me.cAliqICMS1.HeaderText = "Aliq. ICMS FX01"
        Me.cAliqICMS1.MinimumWidth = 6
        Me.cAliqICMS1.Name = "cAliqICMS1"
        Me.cAliqICMS1.ReadOnly = True
        Me.cAliqICMS1.Width = 109
        '
        'cValorICMS1
        '
        Me.cValorICMS1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle30.Format = "N2"
        DataGridViewCellStyle30.NullValue = "0"
        Me.cValorICMS1.DefaultCellStyle = DataGridViewCellStyle30
        Me.cValorICMS1.HeaderText = "Valor ICMS FX01 (R$)"
        Me.cValorICMS1.MinimumWidth = 6
        Me.cValorICMS1.Name = "cValorICMS1"
        Me.cValorICMS1.ReadOnly = True
        Me.cValorICMS1.Width = 136
        '
        'cBaseCalcICMS2
        '
        Me.cBaseCalcICMS2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle31.Format = "N2"
        DataGridViewCellStyle31.NullValue = "0"
        Me.cBaseCalcICMS2.DefaultCellStyle = DataGridViewCellStyle31
        Me.cBaseCalcICMS2.HeaderText = "Base ICMS FX02"
        Me.cBaseCalcICMS2.MinimumWidth = 6
        Me.cBaseCalcICMS2.Name = "cBaseCalcICMS2"
        Me.cBaseCalcICMS2.ReadOnly = True
        Me.cBaseCalcICMS2.Width = 113
        '
        'cAliqICMS2
        '
        Me.cAliqICMS2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle32.Format = "N2"
        DataGridViewCellStyle32.NullValue = "0"
        Me.cAliqICMS2.DefaultCellStyle = DataGridViewCellStyle32
        Me.cAliqICMS2.HeaderText = "Aliq. ICMS FX02"
        Me.cAliqICMS2.MinimumWidth = 6
        Me.cAliqICMS2.Name = "cAliqICMS2"
        Me.cAliqICMS2.ReadOnly = True
        Me.cAliqICMS2.Width = 109
        '
        'cValorICMS2
        '
        Me.cValorICMS2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle33.Format = "N2"
        DataGridViewCellStyle33.NullValue = "0"
        Me.cValorICMS2.DefaultCellStyle = DataGridViewCellStyle33
        Me.cValorICMS2.HeaderText = "Valor ICMS FX02 (R$)"
        Me.cValorICMS2.MinimumWidth = 6
        Me.cValorICMS2.Name = "cValorICMS2"
        Me.cValorICMS2.ReadOnly = True
        Me.cValorICMS2.Width = 136
        '
        'cBaseCalcPIS_COFINS
        '
        Me.cBaseCalcPIS_COFINS.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle34.Format = "N2"
        DataGridViewCellStyle34.NullValue = "0"
        Me.cBaseCalcPIS_COFINS.DefaultCellStyle = DataGridViewCellStyle34
        Me.cBaseCalcPIS_COFINS.HeaderText = "Base PIS/COFINS"
        Me.cBaseCalcPIS_COFINS.MinimumWidth = 6
        Me.cBaseCalcPIS_COFINS.Name = "cBaseCalcPIS_COFINS"
        Me.cBaseCalcPIS_COFINS.ReadOnly = True
        Me.cBaseCalcPIS_COFINS.Width = 120
        '
        'cAliqPIS
        '
        Me.cAliqPIS.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle35.Format = "N5"
        DataGridViewCellStyle35.NullValue = "0"
        Me.cAliqPIS.DefaultCellStyle = DataGridViewCellStyle35
        Me.cAliqPIS.HeaderText = "Aliq. PIS"
        Me.cAliqPIS.MinimumWidth = 6
        Me.cAliqPIS.Name = "cAliqPIS"
        Me.cAliqPIS.ReadOnly = True
        Me.cAliqPIS.Width = 72
        '
        'cValorPIS
        '
        Me.cValorPIS.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle36.Format = "N2"
        DataGridViewCellStyle36.NullValue = "0"
        Me.cValorPIS.DefaultCellStyle = DataGridViewCellStyle36
        Me.cValorPIS.HeaderText = "Valor PIS (R$)"
        Me.cValorPIS.MinimumWidth = 6
        Me.cValorPIS.Name = "cValorPIS"
        Me.cValorPIS.ReadOnly = True
        Me.cValorPIS.Width = 99
        '
        'cAliqCOFINS
        '
        Me.cAliqCOFINS.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle37.Format = "N5"
        DataGridViewCellStyle37.NullValue = "0"
        Me.cAliqCOFINS.DefaultCellStyle = DataGridViewCellStyle37
        Me.cAliqCOFINS.HeaderText = "Aliq. COFINS"
        Me.cAliqCOFINS.MinimumWidth = 6
        Me.cAliqCOFINS.Name = "cAliqCOFINS"
        Me.cAliqCOFINS.ReadOnly = True
        Me.cAliqCOFINS.Width = 94
        '
        'cValorCOFINS
        '
        Me.cValorCOFINS.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle38.Format = "N2"
        DataGridViewCellStyle38.NullValue = "0"
        Me.cValorCOFINS.DefaultCellStyle = DataGridViewCellStyle38
        Me.cValorCOFINS.HeaderText = "Valor COFINS (R$)"
        Me.cValorCOFINS.MinimumWidth = 6
        Me.cValorCOFINS.Name = "cValorCOFINS"
        Me.cValorCOFINS.ReadOnly = True
        Me.cValorCOFINS.Width = 121
        '
        'cValorMulta
        '
        Me.cValorMulta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle39.Format = "N2"
        DataGridViewCellStyle39.NullValue = "0"
        Me.cValorMulta.DefaultCellStyle = DataGridViewCellStyle39
        Me.cValorMulta.HeaderText = "Valor Multa (R$)"
        Me.cValorMulta.MinimumWidth = 6
        Me.cValorMulta.Name = "cValorMulta"
        Me.cValorMulta.ReadOnly = True
        Me.cValorMulta.Width = 108
        '
        'cValorJuros
        '
        Me.cValorJuros.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle40.Format = "N2"
        DataGridViewCellStyle40.NullValue = "0"
        Me.cValorJuros.DefaultCellStyle = DataGridViewCellStyle40
        Me.cValorJuros.HeaderText = "Valor Juros (R$)"
        Me.cValorJuros.MinimumWidth = 6
        Me.cValorJuros.Name = "cValorJuros"
        Me.cValorJuros.ReadOnly = True
        Me.cValorJuros.Width = 107
        '
        'cValorCorrecao
        '
        Me.cValorCorrecao.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle41.Format = "N2"
        DataGridViewCellStyle41.NullValue = "0"
        Me.cValorCorrecao.DefaultCellStyle = DataGridViewCellStyle41
        Me.cValorCorrecao.HeaderText = "Valor Correção Mon. (R$)"
        Me.cValorCorrecao.MinimumWidth = 6
        Me.cValorCorrecao.Name = "cValorCorrecao"
        Me.cValorCorrecao.ReadOnly = True
        Me.cValorCorrecao.Width = 152
        '
        'cValorIluminacaoPublica
        '
        Me.cValorIluminacaoPublica.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle42.Format = "N2"
        DataGridViewCellStyle42.NullValue = "0"
        Me.cValorIluminacaoPublica.DefaultCellStyle = DataGridViewCellStyle42
        Me.cValorIluminacaoPublica.HeaderText = "Valor Ilum. Pública (R$)"
        Me.cValorIluminacaoPublica.MinimumWidth = 6
        Me.cValorIluminacaoPublica.Name = "cValorIluminacaoPublica"
        Me.cValorIluminacaoPublica.ReadOnly = True
        Me.cValorIluminacaoPublica.Width = 142
        '
        'cValorSubvencao
        '
        Me.cValorSubvencao.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle43.Format = "N2"
        DataGridViewCellStyle43.NullValue = "0"
        Me.cValorSubvencao.DefaultCellStyle = DataGridViewCellStyle43
        Me.cValorSubvencao.HeaderText = "Valor Subvenção (R$)"
        Me.cValorSubvencao.MinimumWidth = 6
        Me.cValorSubvencao.Name = "cValorSubvencao"
        Me.cValorSubvencao.ReadOnly = True
        Me.cValorSubvencao.Width = 137
        '
        'cValorDiversos
        '
        Me.cValorDiversos.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle44.Format = "N2"
        DataGridViewCellStyle44.NullValue = "0"
        Me.cValorDiversos.DefaultCellStyle = DataGridViewCellStyle44
        Me.cValorDiversos.HeaderText = "Valor Diversos (R$)"
        Me.cValorDiversos.MinimumWidth = 6
        Me.cValorDiversos.Name = "cValorDiversos"
        Me.cValorDiversos.ReadOnly = True
        Me.cValorDiversos.Width = 123
        '
        'cValorDevolucoes
        '
        Me.cValorDevolucoes.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle45.Format = "N2"
        DataGridViewCellStyle45.NullValue = "0"
        Me.cValorDevolucoes.DefaultCellStyle = DataGridViewCellStyle45
        Me.cValorDevolucoes.HeaderText = "Valor Devoluções (R$)"
        Me.cValorDevolucoes.MinimumWidth = 6
        Me.cValorDevolucoes.Name = "cValorDevolucoes"
        Me.cValorDevolucoes.ReadOnly = True
        Me.cValorDevolucoes.Width = 139
        '
        'cMediaLida
        '
        Me.cMediaLida.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle46.Format = "N0"
        DataGridViewCellStyle46.NullValue = "0"
        Me.cMediaLida.DefaultCellStyle = DataGridViewCellStyle46
        Me.cMediaLida.HeaderText = "Consumo Médio"
        Me.cMediaLida.MinimumWidth = 6
        Me.cMediaLida.Name = "cMediaLida"
        Me.cMediaLida.ReadOnly = True
        Me.cMediaLida.Width = 108
        '
        'cMediaLidaPonta
        '
        Me.cMediaLidaPonta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle47.Format = "N0"
        DataGridViewCellStyle47.NullValue = "0"
        Me.cMediaLidaPonta.DefaultCellStyle = DataGridViewCellStyle47
        Me.cMediaLidaPonta.HeaderText = "Consumo Médio Ponta"
        Me.cMediaLidaPonta.MinimumWidth = 6
        Me.cMediaLidaPonta.Name = "cMediaLidaPonta"
        Me.cMediaLidaPonta.ReadOnly = True
        Me.cMediaLidaPonta.Width = 139
        '
        'cMediaLidaFPonta
        '
        Me.cMediaLidaFPonta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle48.Format = "N0"
        DataGridViewCellStyle48.NullValue = "0"
        Me.cMediaLidaFPonta.DefaultCellStyle = DataGridViewCellStyle48
        Me.cMediaLidaFPonta.HeaderText = "Consumo Médio F Ponta"
        Me.cMediaLidaFPonta.MinimumWidth = 6
        Me.cMediaLidaFPonta.Name = "cMediaLidaFPonta"
        Me.cMediaLidaFPonta.ReadOnly = True
        Me.cMediaLidaFPonta.Width = 148
        '
        'cSituacao
        '
        Me.cSituacao.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cSituacao.HeaderText = "Situação"
        Me.cSituacao.MinimumWidth = 6
        Me.cSituacao.Name = "cSituacao"
        Me.cSituacao.ReadOnly = True
        Me.cSituacao.Width = 74
        '
        'cDataPagamento
        '
        Me.cDataPagamento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle49.NullValue = Nothing
        Me.cDataPagamento.DefaultCellStyle = DataGridViewCellStyle49
        Me.cDataPagamento.HeaderText = "Data Pagamento"
        Me.cDataPagamento.MinimumWidth = 6
        Me.cDataPagamento.Name = "cDataPagamento"
        Me.cDataPagamento.ReadOnly = True
        Me.cDataPagamento.Width = 112
        '
        'cDataCancelamento
        '
        Me.cDataCancelamento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle50.NullValue = Nothing
        Me.cDataCancelamento.DefaultCellStyle = DataGridViewCellStyle50
        Me.cDataCancelamento.HeaderText = "Data Cancelamento"
        Me.cDataCancelamento.MinimumWidth = 6
        Me.cDataCancelamento.Name = "cDataCancelamento"
        Me.cDataCancelamento.ReadOnly = True
        Me.cDataCancelamento.Width = 126
        '
        'cMotivoCancelamento
        '
        Me.cMotivoCancelamento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cMotivoCancelamento.HeaderText = "MotivoCancelamento"
        Me.cMotivoCancelamento.MinimumWidth = 6
        Me.cMotivoCancelamento.Name = "cMotivoCancelamento"
        Me.cMotivoCancelamento.ReadOnly = True
        Me.cMotivoCancelamento.Width = 132
        '
        'cUsuarioCancelamento
        '
        Me.cUsuarioCancelamento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cUsuarioCancelamento.HeaderText = "Usuario Cancelamento"
        Me.cUsuarioCancelamento.MinimumWidth = 6
        Me.cUsuarioCancelamento.Name = "cUsuarioCancelamento"
        Me.cUsuarioCancelamento.ReadOnly = True
        Me.cUsuarioCancelamento.Width = 139
        '
        'cRefaturada
        '
        Me.cRefaturada.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cRefaturada.HeaderText = "Refaturada"
        Me.cRefaturada.MinimumWidth = 6
        Me.cRefaturada.Name = "cRefaturada"
        Me.cRefaturada.ReadOnly = True
        Me.cRefaturada.Width = 85
        '
        'cRefaturadaNF
        '
        Me.cRefaturadaNF.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cRefaturadaNF.HeaderText = "Nota Refaturada"
        Me.cRefaturadaNF.MinimumWidth = 6
        Me.cRefaturadaNF.Name = "cRefaturadaNF"
        Me.cRefaturadaNF.ReadOnly = True
        Me.cRefaturadaNF.Width = 111
        '
        'cMesAnoRefaturada
        '
        Me.cMesAnoRefaturada.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cMesAnoRefaturada.HeaderText = "Mes/Ano Refaturada"
        Me.cMesAnoRefaturada.MinimumWidth = 6
        Me.cMesAnoRefaturada.Name = "cMesAnoRefaturada"
        Me.cMesAnoRefaturada.ReadOnly = True
        Me.cMesAnoRefaturada.Width = 132
        '
        'cMicrogeracao
        '
        Me.cMicrogeracao.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cMicrogeracao.HeaderText = "Microgeração"
        Me.cMicrogeracao.MinimumWidth = 6
        Me.cMicrogeracao.Name = "cMicrogeracao"
        Me.cMicrogeracao.ReadOnly = True
        Me.cMicrogeracao.Width = 97
        '
        'cMicrogeracaoDistribuida
        '
        Me.cMicrogeracaoDistribuida.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cMicrogeracaoDistribuida.HeaderText = "Microgeração Distribuida"
        Me.cMicrogeracaoDistribuida.MinimumWidth = 6
        Me.cMicrogeracaoDistribuida.Name = "cMicrogeracaoDistribuida"
        Me.cMicrogeracaoDistribuida.ReadOnly = True
        Me.cMicrogeracaoDistribuida.Width = 149
        '
        'cGrupoGD
        '
        Me.cGrupoGD.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cGrupoGD.HeaderText = "GrupoGD"
        Me.cGrupoGD.MinimumWidth = 6
        Me.cGrupoGD.Name = "cGrupoGD"
        Me.cGrupoGD.ReadOnly = True
        Me.cGrupoGD.Width = 77
        '
        'cCustoDisponibilidade
        '
        Me.cCustoDisponibilidade.HeaderText = "Custo Disp."
        Me.cCustoDisponibilidade.Name = "cCustoDisponibilidade"
        Me.cCustoDisponibilidade.ReadOnly = True
        '
        'cValorLiquido
        '
        Me.cValorLiquido.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle51.Format = "N2"
        DataGridViewCellStyle51.NullValue = "0"
        Me.cValorLiquido.DefaultCellStyle = DataGridViewCellStyle51
        Me.cValorLiquido.HeaderText = "Valor Liquido"
        Me.cValorLiquido.MinimumWidth = 6
        Me.cValorLiquido.Name = "cValorLiquido"
        Me.cValorLiquido.ReadOnly = True
        Me.cValorLiquido.Width = 150
        '
        'cValorTotal
        '
        Me.cValorTotal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle52.Format = "N2"
        DataGridViewCellStyle52.NullValue = "0"
        Me.cValorTotal.DefaultCellStyle = DataGridViewCellStyle52
        Me.cValorTotal.HeaderText = "Valor Total"
        Me.cValorTotal.MinimumWidth = 6
        Me.cValorTotal.Name = "cValorTotal"
        Me.cValorTotal.ReadOnly = True
        Me.cValorTotal.Width = 150
        '
        'cIsentoICMS
        '
        Me.cIsentoICMS.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cIsentoICMS.HeaderText = "Isento ICMS"
        Me.cIsentoICMS.MinimumWidth = 6
        Me.cIsentoICMS.Name = "cIsentoICMS"
        Me.cIsentoICMS.ReadOnly = True
        Me.cIsentoICMS.Width = 90
        '
        'cFaturaMobile
        '
        Me.cFaturaMobile.HeaderText = "Mobile"
        Me.cFaturaMobile.Name = "cFaturaMobile"
        Me.cFaturaMobile.ReadOnly = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.MaximumSize = New System.Drawing.Size(0, 100)
        Me.TableLayoutPanel3.MinimumSize = New System.Drawing.Size(0, 100)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1007, 100)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel8, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnLimpar, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnRelatorio, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnConsultar, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel7, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnExportaExcel, 5, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.MaximumSize = New System.Drawing.Size(0, 29)
        Me.TableLayoutPanel2.MinimumSize = New System.Drawing.Size(0, 29)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1001, 29)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.AutoSize = True
        Me.TableLayoutPanel8.ColumnCount = 4
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.dtpMesAnoAte, 3, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.dtpMesAnoDe, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Label4, 2, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(214, 23)
        Me.TableLayoutPanel8.TabIndex = 36
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "De:"
        '
        'dtpMesAnoAte
        '
        Me.dtpMesAnoAte.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMesAnoAte.Location = New System.Drawing.Point(139, 3)
        Me.dtpMesAnoAte.MaximumSize = New System.Drawing.Size(72, 21)
        Me.dtpMesAnoAte.MinimumSize = New System.Drawing.Size(72, 20)
        Me.dtpMesAnoAte.Name = "dtpMesAnoAte"
        Me.dtpMesAnoAte.Size = New System.Drawing.Size(72, 20)
        Me.dtpMesAnoAte.TabIndex = 3
        '
        'dtpMesAnoDe
        '
        Me.dtpMesAnoDe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMesAnoDe.Location = New System.Drawing.Point(33, 3)
        Me.dtpMesAnoDe.MaximumSize = New System.Drawing.Size(72, 21)
        Me.dtpMesAnoDe.MinimumSize = New System.Drawing.Size(72, 20)
        Me.dtpMesAnoDe.Name = "dtpMesAnoDe"
        Me.dtpMesAnoDe.Size = New System.Drawing.Size(72, 20)
        Me.dtpMesAnoDe.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(111, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(22, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "até"
        '
        'btnLimpar
        '
        Me.btnLimpar.Location = New System.Drawing.Point(805, 3)
        Me.btnLimpar.MaximumSize = New System.Drawing.Size(75, 23)
        Me.btnLimpar.MinimumSize = New System.Drawing.Size(75, 23)
        Me.btnLimpar.Name = "btnLimpar"
        Me.btnLimpar.Size = New System.Drawing.Size(75, 23)
        Me.btnLimpar.TabIndex = 2
        Me.btnLimpar.Text = "Limpar"
        Me.btnLimpar.UseVisualStyleBackColor = True
        '
        'btnRelatorio
        '
        Me.btnRelatorio.Location = New System.Drawing.Point(886, 3)
        Me.btnRelatorio.MaximumSize = New System.Drawing.Size(75, 23)
        Me.btnRelatorio.MinimumSize = New System.Drawing.Size(75, 23)
        Me.btnRelatorio.Name = "btnRelatorio"
        Me.btnRelatorio.Size = New System.Drawing.Size(75, 23)
        Me.btnRelatorio.TabIndex = 3
        Me.btnRelatorio.Text = "Relatório"
        Me.btnRelatorio.UseVisualStyleBackColor = True
        '
        'btnConsultar
        '
        Me.btnConsultar.Location = New System.Drawing.Point(724, 3)
        Me.btnConsultar.MaximumSize = New System.Drawing.Size(75, 23)
        Me.btnConsultar.MinimumSize = New System.Drawing.Size(75, 23)
        Me.btnConsultar.Name = "btnConsultar"
        Me.btnConsultar.Size = New System.Drawing.Size(75, 23)
        Me.btnConsultar.TabIndex = 4
        Me.btnConsultar.Text = "Consultar"
        Me.btnConsultar.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 6
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.chkMobileNAO, 5, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.chkMobileSIM, 4, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.PictureBox1, 2, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.rdbEmFaturamento, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.rdbFaturadas, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.chkRelatorioConferenciaMensal, 3, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(223, 3)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(493, 23)
        Me.TableLayoutPanel7.TabIndex = 5
        '
        'chkMobileNAO
        '
        Me.chkMobileNAO.AutoSize = True
        Me.chkMobileNAO.Location = New System.Drawing.Point(411, 3)
        Me.chkMobileNAO.Name = "chkMobileNAO"
        Me.chkMobileNAO.Size = New System.Drawing.Size(76, 17)
        Me.chkMobileNAO.TabIndex = 6
        Me.chkMobileNAO.Text = "Mob. NÃO"
        Me.chkMobileNAO.UseVisualStyleBackColor = True
        '
        'chkMobileSIM
        '
        Me.chkMobileSIM.AutoSize = True
        Me.chkMobileSIM.Location = New System.Drawing.Point(326, 3)
        Me.chkMobileSIM.Name = "chkMobileSIM"
        Me.chkMobileSIM.Size = New System.Drawing.Size(72, 17)
        Me.chkMobileSIM.TabIndex = 5
        Me.chkMobileSIM.Text = "Mob. SIM"
        Me.chkMobileSIM.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(189, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(13, 17)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'rdbEmFaturamento
        '
        Me.rdbEmFaturamento.AutoSize = True
        Me.rdbEmFaturamento.Location = New System.Drawing.Point(81, 3)
        Me.rdbEmFaturamento.Name = "rdbEmFaturamento"
        Me.rdbEmFaturamento.Size = New System.Drawing.Size(102, 17)
        Me.rdbEmFaturamento.TabIndex = 2
        Me.rdbEmFaturamento.Text = "Em Faturamento"
        Me.rdbEmFaturamento.UseVisualStyleBackColor = True
        '
        'rdbFaturadas
        '
        Me.rdbFaturadas.AutoSize = True
        Me.rdbFaturadas.Checked = True
        Me.rdbFaturadas.Location = New System.Drawing.Point(3, 3)
        Me.rdbFaturadas.Name = "rdbFaturadas"
        Me.rdbFaturadas.Size = New System.Drawing.Size(72, 17)
        Me.rdbFaturadas.TabIndex = 3
        Me.rdbFaturadas.TabStop = True
        Me.rdbFaturadas.Text = "Faturadas"
        Me.rdbFaturadas.UseVisualStyleBackColor = True
        '
        'chkRelatorioConferenciaMensal
        '
        Me.chkRelatorioConferenciaMensal.AutoSize = True
        Me.chkRelatorioConferenciaMensal.Location = New System.Drawing.Point(208, 3)
        Me.chkRelatorioConferenciaMensal.Name = "chkRelatorioConferenciaMensal"
        Me.chkRelatorioConferenciaMensal.Size = New System.Drawing.Size(112, 17)
        Me.chkRelatorioConferenciaMensal.TabIndex = 4
        Me.chkRelatorioConferenciaMensal.Text = "Confer. Consumos"
        Me.chkRelatorioConferenciaMensal.UseVisualStyleBackColor = True
        '
        'btnExportaExcel
        '
        Me.btnExportaExcel.Image = My.Resources.Resources.Excel_icon_resized__1_
        Me.btnExportaExcel.Location = New System.Drawing.Point(967, 3)
        Me.btnExportaExcel.Name = "btnExportaExcel"
        Me.btnExportaExcel.Size = New System.Drawing.Size(31, 23)
        Me.btnExportaExcel.TabIndex = 6
        Me.btnExportaExcel.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 31.35392!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 68.64608!))
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel5, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.localizar, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 33)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(1001, 64)
        Me.TableLayoutPanel4.TabIndex = 2
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.grpFiltroColuna, 0, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(316, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(682, 52)
        Me.TableLayoutPanel5.TabIndex = 2
        '
        'grpFiltroColuna
        '
        Me.grpFiltroColuna.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpFiltroColuna.Controls.Add(Me.TableLayoutPanel6)
        Me.grpFiltroColuna.Controls.Add(Me.rdbDiferente)
        Me.grpFiltroColuna.Controls.Add(Me.rdbAbaixo)
        Me.grpFiltroColuna.Controls.Add(Me.rdbIgual)
        Me.grpFiltroColuna.Controls.Add(Me.rdbAcima)
        Me.grpFiltroColuna.Controls.Add(Me.rdbContem)
        Me.grpFiltroColuna.Location = New System.Drawing.Point(3, 3)
        Me.grpFiltroColuna.Name = "grpFiltroColuna"
        Me.grpFiltroColuna.Size = New System.Drawing.Size(676, 46)
        Me.grpFiltroColuna.TabIndex = 1
        Me.grpFiltroColuna.TabStop = False
        Me.grpFiltroColuna.Text = "Filtrar Coluna: "
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 6
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 32.90488!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 67.09512!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.Controls.Add(Me.txtFiltroColuna, 3, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.cmbColunas, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label3, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.btnFiltrarColuna, 4, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.btnLimparFiltrar, 5, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(670, 27)
        Me.TableLayoutPanel6.TabIndex = 4
        '
        'txtFiltroColuna
        '
        Me.txtFiltroColuna.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtFiltroColuna.Location = New System.Drawing.Point(262, 3)
        Me.txtFiltroColuna.Name = "txtFiltroColuna"
        Me.txtFiltroColuna.Size = New System.Drawing.Size(340, 20)
        Me.txtFiltroColuna.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 27)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Coluna: "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbColunas
        '
        Me.cmbColunas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cmbColunas.FormattingEnabled = True
        Me.cmbColunas.Location = New System.Drawing.Point(55, 3)
        Me.cmbColunas.Name = "cmbColunas"
        Me.cmbColunas.Size = New System.Drawing.Size(163, 21)
        Me.cmbColunas.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(224, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 27)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Filtro:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnFiltrarColuna
        '
        Me.btnFiltrarColuna.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnFiltrarColuna.Image = My.Resources.Resources.search1
        Me.btnFiltrarColuna.Location = New System.Drawing.Point(608, 3)
        Me.btnFiltrarColuna.MaximumSize = New System.Drawing.Size(26, 20)
        Me.btnFiltrarColuna.MinimumSize = New System.Drawing.Size(26, 20)
        Me.btnFiltrarColuna.Name = "btnFiltrarColuna"
        Me.btnFiltrarColuna.Size = New System.Drawing.Size(26, 20)
        Me.btnFiltrarColuna.TabIndex = 4
        Me.btnFiltrarColuna.UseVisualStyleBackColor = True
        '
        'btnLimparFiltrar
        '
        Me.btnLimparFiltrar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnLimparFiltrar.Image = My.Resources.Resources.remove1
        Me.btnLimparFiltrar.Location = New System.Drawing.Point(640, 3)
        Me.btnLimparFiltrar.MaximumSize = New System.Drawing.Size(26, 20)
        Me.btnLimparFiltrar.MinimumSize = New System.Drawing.Size(26, 20)
        Me.btnLimparFiltrar.Name = "btnLimparFiltrar"
        Me.btnLimparFiltrar.Size = New System.Drawing.Size(26, 20)
        Me.btnLimparFiltrar.TabIndex = 5
        Me.btnLimparFiltrar.UseVisualStyleBackColor = True
        '
        'rdbDiferente
        '
        Me.rdbDiferente.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdbDiferente.AutoSize = True
        Me.rdbDiferente.Location = New System.Drawing.Point(403, 0)
        Me.rdbDiferente.Name = "rdbDiferente"
        Me.rdbDiferente.Size = New System.Drawing.Size(68, 17)
        Me.rdbDiferente.TabIndex = 5
        Me.rdbDiferente.Text = "Diferente"
        Me.rdbDiferente.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdbDiferente.UseVisualStyleBackColor = True
        '
        'rdbAbaixo
        '
        Me.rdbAbaixo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdbAbaixo.AutoSize = True
        Me.rdbAbaixo.Location = New System.Drawing.Point(575, 0)
        Me.rdbAbaixo.Name = "rdbAbaixo"
        Me.rdbAbaixo.Size = New System.Drawing.Size(96, 17)
        Me.rdbAbaixo.TabIndex = 3
        Me.rdbAbaixo.Text = "Menor ou Igual"
        Me.rdbAbaixo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdbAbaixo.UseVisualStyleBackColor = True
        '
        'rdbIgual
        '
        Me.rdbIgual.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdbIgual.AutoSize = True
        Me.rdbIgual.Location = New System.Drawing.Point(349, 0)
        Me.rdbIgual.Name = "rdbIgual"
        Me.rdbIgual.Size = New System.Drawing.Size(48, 17)
        Me.rdbIgual.TabIndex = 2
        Me.rdbIgual.Text = "Igual"
        Me.rdbIgual.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdbIgual.UseVisualStyleBackColor = True
        '
        'rdbAcima
        '
        Me.rdbAcima.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdbAcima.AutoSize = True
        Me.rdbAcima.Location = New System.Drawing.Point(477, 0)
        Me.rdbAcima.Name = "rdbAcima"
        Me.rdbAcima.Size = New System.Drawing.Size(92, 17)
        Me.rdbAcima.TabIndex = 2
        Me.rdbAcima.Text = "Maior ou Igual"
        Me.rdbAcima.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdbAcima.UseVisualStyleBackColor = True
        '
        'rdbContem
        '
        Me.rdbContem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdbContem.AutoSize = True
        Me.rdbContem.Checked = True
        Me.rdbContem.Location = New System.Drawing.Point(282, 0)
        Me.rdbContem.Name = "rdbContem"
        Me.rdbContem.Size = New System.Drawing.Size(61, 17)
        Me.rdbContem.TabIndex = 2
        Me.rdbContem.TabStop = True
        Me.rdbContem.Text = "Contém"
        Me.rdbContem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdbContem.UseVisualStyleBackColor = True
        '
        'localizar
        '
        Me.localizar.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.localizar.Label = "Localizar Igual Excel:"
        Me.localizar.Localizavel = Nothing
        Me.localizar.Location = New System.Drawing.Point(0, 18)
        Me.localizar.Margin = New System.Windows.Forms.Padding(0)
        Me.localizar.Name = "localizar"
        Me.localizar.Size = New System.Drawing.Size(313, 27)
        Me.localizar.TabIndex = 0
        '
        'lblTotFaturasTexto
        '
        Me.lblTotFaturasTexto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotFaturasTexto.AutoSize = True
        Me.lblTotFaturasTexto.Location = New System.Drawing.Point(851, 431)
        Me.lblTotFaturasTexto.Name = "lblTotFaturasTexto"
        Me.lblTotFaturasTexto.Size = New System.Drawing.Size(61, 13)
        Me.lblTotFaturasTexto.TabIndex = 1
        Me.lblTotFaturasTexto.Text = "Valor Total:"
        '
        'lblQtdFaturasTexto
        '
        Me.lblQtdFaturasTexto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQtdFaturasTexto.AutoSize = True
        Me.lblQtdFaturasTexto.Location = New System.Drawing.Point(641, 431)
        Me.lblQtdFaturasTexto.Name = "lblQtdFaturasTexto"
        Me.lblQtdFaturasTexto.Size = New System.Drawing.Size(118, 13)
        Me.lblQtdFaturasTexto.TabIndex = 2
        Me.lblQtdFaturasTexto.Text = "Quantidade de Faturas:"
        '
        'lblQtdFaturas
        '
        Me.lblQtdFaturas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQtdFaturas.AutoSize = True
        Me.lblQtdFaturas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtdFaturas.Location = New System.Drawing.Point(765, 431)
        Me.lblQtdFaturas.Name = "lblQtdFaturas"
        Me.lblQtdFaturas.Size = New System.Drawing.Size(18, 13)
        Me.lblQtdFaturas.TabIndex = 3
        Me.lblQtdFaturas.Text = "0."
        '
        'lblTotFaturas
        '
        Me.lblTotFaturas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotFaturas.AutoSize = True
        Me.lblTotFaturas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotFaturas.Location = New System.Drawing.Point(918, 431)
        Me.lblTotFaturas.Name = "lblTotFaturas"
        Me.lblTotFaturas.Size = New System.Drawing.Size(56, 13)
        Me.lblTotFaturas.TabIndex = 4
        Me.lblTotFaturas.Text = "R$ 0,00."
        '
        'frmConsultaFaturas
        '
        Me.ClientSize = New System.Drawing.Size(1049, 448)
        Me.Controls.Add(Me.lblTotFaturas)
        Me.Controls.Add(Me.lblQtdFaturas)
        Me.Controls.Add(Me.lblQtdFaturasTexto)
        Me.Controls.Add(Me.lblTotFaturasTexto)
        Me.Controls.Add(Me.RoundRectGroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1065, 487)
        Me.Name = "frmConsultaFaturas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório de Faturas"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.RoundRectGroupBox2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.dgvFaturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.grpFiltroColuna.ResumeLayout(False)
        Me.grpFiltroColuna.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
