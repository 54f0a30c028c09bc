<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImpressaoFaturas_v2
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImpressaoFaturas_v2))
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.btnLimpar = New System.Windows.Forms.Button()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.grpPrincipal = New dalmera.UI.Desktop.RoundRectGroupBox()
        Me.tlp_Principal = New System.Windows.Forms.TableLayoutPanel()
        Me.tlp_Filtros = New System.Windows.Forms.TableLayoutPanel()
        Me.grpImprimirPorRotaAgrupamento = New System.Windows.Forms.GroupBox()
        Me.tlp_Filtros_Rotas = New System.Windows.Forms.TableLayoutPanel()
        Me.lstRotas = New System.Windows.Forms.ListView()
        Me.tlp_Filtros_Rotas_Agrupamento = New System.Windows.Forms.TableLayoutPanel()
        Me.lblAgrupamento = New System.Windows.Forms.Label()
        Me.cmbAgrupamento = New System.Windows.Forms.ComboBox()
        Me.btnBuscarRotas = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.rdbEmFaturamento = New System.Windows.Forms.RadioButton()
        Me.rdbEmArrecadacao = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkMobile = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rdbImprimirTodas = New System.Windows.Forms.RadioButton()
        Me.rdbImprimirNaoGDs = New System.Windows.Forms.RadioButton()
        Me.rdbImprimirGDs = New System.Windows.Forms.RadioButton()
        Me.rdbImprimirVinculadas = New System.Windows.Forms.RadioButton()
        Me.rdbImprimirEmpresa = New System.Windows.Forms.RadioButton()
        Me.rdbImprimirGDsVinculadas = New System.Windows.Forms.RadioButton()
        Me.rdbImprimirPorRotaAgrupamento = New System.Windows.Forms.RadioButton()
        Me.tlp_Filtros_Por_Fatura_Identificacao = New System.Windows.Forms.TableLayoutPanel()
        Me.grpImprimirPorIdentificacao = New System.Windows.Forms.GroupBox()
        Me.tlp_Filtros_Identificacao = New System.Windows.Forms.TableLayoutPanel()
        Me.tlp_Filtros_Identificacao_Identificacao = New System.Windows.Forms.TableLayoutPanel()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.lblIdenficacao = New System.Windows.Forms.Label()
        Me.lblSeparador1 = New System.Windows.Forms.Label()
        Me.lblSeparador2 = New System.Windows.Forms.Label()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.btnBuscarDadosIdentifcacao = New System.Windows.Forms.Button()
        Me.tlp_Filtros_Identificacao_Periodo = New System.Windows.Forms.TableLayoutPanel()
        Me.tlp_Filtros_Identificacao_Periodo_Periodo = New System.Windows.Forms.TableLayoutPanel()
        Me.lblPeriodoDe = New System.Windows.Forms.Label()
        Me.lblPeriodoAte = New System.Windows.Forms.Label()
        Me.dtpPeriodoInicio = New dalmera.UI.Desktop.dtpAnoMes()
        Me.dtpPeriodoFim = New dalmera.UI.Desktop.dtpAnoMes()
        Me.chkPeriodoFaturamento = New System.Windows.Forms.CheckBox()
        Me.lblInfoUnidadeConsumidora = New System.Windows.Forms.Label()
        Me.rdbImprimirPorIdentificacao = New System.Windows.Forms.RadioButton()
        Me.grpImprimirPorFatura = New System.Windows.Forms.GroupBox()
        Me.tabControl_FaturaAvulsa = New System.Windows.Forms.TabControl()
        Me.pageFaturaAvulsa = New System.Windows.Forms.TabPage()
        Me.tlp_Filtros_Fatura_FaturaAvulsa = New System.Windows.Forms.TableLayoutPanel()
        Me.lblNumeroFatura = New System.Windows.Forms.Label()
        Me.txtNumeroFaturaAvulsa = New System.Windows.Forms.TextBox()
        Me.pageFaturaPorFaixa = New System.Windows.Forms.TabPage()
        Me.tlp_Filtros_Fatura_FaturaFaixa = New System.Windows.Forms.TableLayoutPanel()
        Me.txtFaixaFaturaInicio = New System.Windows.Forms.TextBox()
        Me.lblFaixaDe = New System.Windows.Forms.Label()
        Me.lblFaixaAte = New System.Windows.Forms.Label()
        Me.txtFaixaFaturaFinal = New System.Windows.Forms.TextBox()
        Me.rdbImprimirPorFatura = New System.Windows.Forms.RadioButton()
        Me.tlp_Parametros = New System.Windows.Forms.TableLayoutPanel()
        Me.grpParametros = New System.Windows.Forms.GroupBox()
        Me.chkImprimeLogo = New System.Windows.Forms.CheckBox()
        Me.chkQuitacaoDebitos = New System.Windows.Forms.CheckBox()
        Me.chkFrenteVerso = New System.Windows.Forms.CheckBox()
        Me.grpMesAno = New System.Windows.Forms.GroupBox()
        Me.dtpMesAno = New dalmera.UI.Desktop.dtpAnoMes()
        Me.tlpBotoes = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.chkAgrupamento = New System.Windows.Forms.CheckBox()
        Me.txtZLCS = New System.Windows.Forms.TextBox()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrincipal.SuspendLayout()
        Me.tlp_Principal.SuspendLayout()
        Me.tlp_Filtros.SuspendLayout()
        Me.grpImprimirPorRotaAgrupamento.SuspendLayout()
        Me.tlp_Filtros_Rotas.SuspendLayout()
        Me.tlp_Filtros_Rotas_Agrupamento.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tlp_Filtros_Por_Fatura_Identificacao.SuspendLayout()
        Me.grpImprimirPorIdentificacao.SuspendLayout()
        Me.tlp_Filtros_Identificacao.SuspendLayout()
        Me.tlp_Filtros_Identificacao_Identificacao.SuspendLayout()
        Me.tlp_Filtros_Identificacao_Periodo.SuspendLayout()
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.SuspendLayout()
        Me.grpImprimirPorFatura.SuspendLayout()
        Me.tabControl_FaturaAvulsa.SuspendLayout()
        Me.pageFaturaAvulsa.SuspendLayout()
        Me.tlp_Filtros_Fatura_FaturaAvulsa.SuspendLayout()
        Me.pageFaturaPorFaixa.SuspendLayout()
        Me.tlp_Filtros_Fatura_FaturaFaixa.SuspendLayout()
        Me.tlp_Parametros.SuspendLayout()
        Me.grpParametros.SuspendLayout()
        Me.grpMesAno.SuspendLayout()
        Me.tlpBotoes.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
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
        Me.panelHeader.TabIndex = 31
        '
        'pbxHeader
        '
        Me.pbxHeader.BackColor = System.Drawing.Color.Transparent
        Me.pbxHeader.Image = My.Resources.Resources.Impressora32x32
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
        Me.lblHeader.Size = New System.Drawing.Size(221, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Impressão de Faturas"
        '
        'btnLimpar
        '
        Me.btnLimpar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnLimpar.Location = New System.Drawing.Point(583, 3)
        Me.btnLimpar.Name = "btnLimpar"
        Me.btnLimpar.Size = New System.Drawing.Size(75, 25)
        Me.btnLimpar.TabIndex = 1
        Me.btnLimpar.Text = "Limpar"
        Me.btnLimpar.UseVisualStyleBackColor = True
        '
        'btnImprimir
        '
        Me.btnImprimir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnImprimir.Location = New System.Drawing.Point(664, 3)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(75, 25)
        Me.btnImprimir.TabIndex = 2
        Me.btnImprimir.Text = "Imprimir"
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'grpPrincipal
        '
        Me.grpPrincipal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPrincipal.Controls.Add(Me.tlp_Principal)
        Me.grpPrincipal.Location = New System.Drawing.Point(12, 77)
        Me.grpPrincipal.Name = "grpPrincipal"
        Me.grpPrincipal.Size = New System.Drawing.Size(760, 472)
        Me.grpPrincipal.TabIndex = 0
        Me.grpPrincipal.TabStop = False
        '
        'tlp_Principal
        '
        Me.tlp_Principal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlp_Principal.ColumnCount = 1
        Me.tlp_Principal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Principal.Controls.Add(Me.tlp_Filtros, 0, 1)
        Me.tlp_Principal.Controls.Add(Me.tlp_Parametros, 0, 0)
        Me.tlp_Principal.Controls.Add(Me.tlpBotoes, 0, 2)
        Me.tlp_Principal.Location = New System.Drawing.Point(6, 14)
        Me.tlp_Principal.Name = "tlp_Principal"
        Me.tlp_Principal.RowCount = 3
        Me.tlp_Principal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp_Principal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Principal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.tlp_Principal.Size = New System.Drawing.Size(748, 452)
        Me.tlp_Principal.TabIndex = 0
        '
        'tlp_Filtros
        '
        Me.tlp_Filtros.ColumnCount = 3
        Me.tlp_Filtros.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros.Controls.Add(Me.grpImprimirPorRotaAgrupamento, 1, 0)
        Me.tlp_Filtros.Controls.Add(Me.tlp_Filtros_Por_Fatura_Identificacao, 0, 0)
        Me.tlp_Filtros.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_Filtros.Location = New System.Drawing.Point(3, 60)
        Me.tlp_Filtros.Name = "tlp_Filtros"
        Me.tlp_Filtros.RowCount = 1
        Me.tlp_Filtros.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros.Size = New System.Drawing.Size(742, 352)
        Me.tlp_Filtros.TabIndex = 1
        '
        'grpImprimirPorRotaAgrupamento
        '
        Me.grpImprimirPorRotaAgrupamento.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpImprimirPorRotaAgrupamento.Controls.Add(Me.tlp_Filtros_Rotas)
        Me.grpImprimirPorRotaAgrupamento.Controls.Add(Me.rdbImprimirPorRotaAgrupamento)
        Me.grpImprimirPorRotaAgrupamento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpImprimirPorRotaAgrupamento.Location = New System.Drawing.Point(316, 3)
        Me.grpImprimirPorRotaAgrupamento.Name = "grpImprimirPorRotaAgrupamento"
        Me.grpImprimirPorRotaAgrupamento.Size = New System.Drawing.Size(426, 346)
        Me.grpImprimirPorRotaAgrupamento.TabIndex = 4
        Me.grpImprimirPorRotaAgrupamento.TabStop = False
        Me.grpImprimirPorRotaAgrupamento.Text = "     Imprimir por Rota - Agrupamento"
        '
        'tlp_Filtros_Rotas
        '
        Me.tlp_Filtros_Rotas.ColumnCount = 1
        Me.tlp_Filtros_Rotas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros_Rotas.Controls.Add(Me.lstRotas, 0, 3)
        Me.tlp_Filtros_Rotas.Controls.Add(Me.tlp_Filtros_Rotas_Agrupamento, 0, 0)
        Me.tlp_Filtros_Rotas.Controls.Add(Me.btnBuscarRotas, 0, 2)
        Me.tlp_Filtros_Rotas.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.tlp_Filtros_Rotas.Controls.Add(Me.TableLayoutPanel2, 0, 4)
        Me.tlp_Filtros_Rotas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_Filtros_Rotas.Location = New System.Drawing.Point(3, 17)
        Me.tlp_Filtros_Rotas.Name = "tlp_Filtros_Rotas"
        Me.tlp_Filtros_Rotas.RowCount = 5
        Me.tlp_Filtros_Rotas.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp_Filtros_Rotas.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp_Filtros_Rotas.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp_Filtros_Rotas.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros_Rotas.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp_Filtros_Rotas.Size = New System.Drawing.Size(420, 326)
        Me.tlp_Filtros_Rotas.TabIndex = 1
        '
        'lstRotas
        '
        Me.lstRotas.BackColor = System.Drawing.SystemColors.Window
        Me.lstRotas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstRotas.CheckBoxes = True
        Me.lstRotas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstRotas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstRotas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstRotas.FullRowSelect = True
        Me.lstRotas.GridLines = True
        Me.lstRotas.HideSelection = False
        Me.lstRotas.LabelWrap = False
        Me.lstRotas.Location = New System.Drawing.Point(3, 104)
        Me.lstRotas.Name = "lstRotas"
        Me.lstRotas.Size = New System.Drawing.Size(414, 168)
        Me.lstRotas.TabIndex = 4
        Me.lstRotas.TabStop = False
        Me.lstRotas.UseCompatibleStateImageBehavior = False
        Me.lstRotas.View = System.Windows.Forms.View.Details
        '
        'tlp_Filtros_Rotas_Agrupamento
        '
        Me.tlp_Filtros_Rotas_Agrupamento.ColumnCount = 2
        Me.tlp_Filtros_Rotas_Agrupamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Rotas_Agrupamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros_Rotas_Agrupamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_Filtros_Rotas_Agrupamento.Controls.Add(Me.lblAgrupamento, 0, 0)
        Me.tlp_Filtros_Rotas_Agrupamento.Controls.Add(Me.cmbAgrupamento, 1, 0)
        Me.tlp_Filtros_Rotas_Agrupamento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_Filtros_Rotas_Agrupamento.Location = New System.Drawing.Point(3, 3)
        Me.tlp_Filtros_Rotas_Agrupamento.Name = "tlp_Filtros_Rotas_Agrupamento"
        Me.tlp_Filtros_Rotas_Agrupamento.RowCount = 1
        Me.tlp_Filtros_Rotas_Agrupamento.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros_Rotas_Agrupamento.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlp_Filtros_Rotas_Agrupamento.Size = New System.Drawing.Size(414, 30)
        Me.tlp_Filtros_Rotas_Agrupamento.TabIndex = 1
        '
        'lblAgrupamento
        '
        Me.lblAgrupamento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblAgrupamento.AutoSize = True
        Me.lblAgrupamento.Location = New System.Drawing.Point(3, 8)
        Me.lblAgrupamento.Name = "lblAgrupamento"
        Me.lblAgrupamento.Size = New System.Drawing.Size(88, 13)
        Me.lblAgrupamento.TabIndex = 0
        Me.lblAgrupamento.Text = "Agrupamento:"
        '
        'cmbAgrupamento
        '
        Me.cmbAgrupamento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbAgrupamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAgrupamento.FormattingEnabled = True
        Me.cmbAgrupamento.Location = New System.Drawing.Point(97, 3)
        Me.cmbAgrupamento.Name = "cmbAgrupamento"
        Me.cmbAgrupamento.Size = New System.Drawing.Size(314, 21)
        Me.cmbAgrupamento.TabIndex = 1
        '
        'btnBuscarRotas
        '
        Me.btnBuscarRotas.AutoSize = True
        Me.btnBuscarRotas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnBuscarRotas.Location = New System.Drawing.Point(3, 75)
        Me.btnBuscarRotas.Name = "btnBuscarRotas"
        Me.btnBuscarRotas.Size = New System.Drawing.Size(414, 23)
        Me.btnBuscarRotas.TabIndex = 3
        Me.btnBuscarRotas.Text = "&Buscar Rotas"
        Me.btnBuscarRotas.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.rdbEmFaturamento, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.rdbEmArrecadacao, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkMobile, 3, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 39)
        Me.TableLayoutPanel1.MaximumSize = New System.Drawing.Size(0, 30)
        Me.TableLayoutPanel1.MinimumSize = New System.Drawing.Size(0, 30)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(414, 30)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'rdbEmFaturamento
        '
        Me.rdbEmFaturamento.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rdbEmFaturamento.AutoSize = True
        Me.rdbEmFaturamento.Location = New System.Drawing.Point(62, 6)
        Me.rdbEmFaturamento.Name = "rdbEmFaturamento"
        Me.rdbEmFaturamento.Size = New System.Drawing.Size(119, 17)
        Me.rdbEmFaturamento.TabIndex = 1
        Me.rdbEmFaturamento.Text = "Em Faturamento"
        Me.rdbEmFaturamento.UseVisualStyleBackColor = True
        '
        'rdbEmArrecadacao
        '
        Me.rdbEmArrecadacao.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rdbEmArrecadacao.AutoSize = True
        Me.rdbEmArrecadacao.Location = New System.Drawing.Point(187, 6)
        Me.rdbEmArrecadacao.Name = "rdbEmArrecadacao"
        Me.rdbEmArrecadacao.Size = New System.Drawing.Size(117, 17)
        Me.rdbEmArrecadacao.TabIndex = 2
        Me.rdbEmArrecadacao.Text = "Em Arrecadação"
        Me.rdbEmArrecadacao.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Faturas:"
        '
        'chkMobile
        '
        Me.chkMobile.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkMobile.AutoSize = True
        Me.chkMobile.Location = New System.Drawing.Point(314, 6)
        Me.chkMobile.Name = "chkMobile"
        Me.chkMobile.Size = New System.Drawing.Size(92, 17)
        Me.chkMobile.TabIndex = 3
        Me.chkMobile.Text = "Imp. Mobile"
        Me.chkMobile.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.rdbImprimirTodas, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.rdbImprimirNaoGDs, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.rdbImprimirGDs, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.rdbImprimirVinculadas, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.rdbImprimirEmpresa, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.rdbImprimirGDsVinculadas, 1, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 278)
        Me.TableLayoutPanel2.MaximumSize = New System.Drawing.Size(0, 60)
        Me.TableLayoutPanel2.MinimumSize = New System.Drawing.Size(0, 30)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(414, 45)
        Me.TableLayoutPanel2.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Imprimir:"
        '
        'rdbImprimirTodas
        '
        Me.rdbImprimirTodas.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rdbImprimirTodas.AutoSize = True
        Me.rdbImprimirTodas.Location = New System.Drawing.Point(69, 3)
        Me.rdbImprimirTodas.Name = "rdbImprimirTodas"
        Me.rdbImprimirTodas.Size = New System.Drawing.Size(59, 17)
        Me.rdbImprimirTodas.TabIndex = 1
        Me.rdbImprimirTodas.Text = "Todas"
        Me.rdbImprimirTodas.UseVisualStyleBackColor = True
        '
        'rdbImprimirNaoGDs
        '
        Me.rdbImprimirNaoGDs.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rdbImprimirNaoGDs.AutoSize = True
        Me.rdbImprimirNaoGDs.Location = New System.Drawing.Point(134, 3)
        Me.rdbImprimirNaoGDs.Name = "rdbImprimirNaoGDs"
        Me.rdbImprimirNaoGDs.Size = New System.Drawing.Size(74, 17)
        Me.rdbImprimirNaoGDs.TabIndex = 2
        Me.rdbImprimirNaoGDs.Text = "Não GD's"
        Me.rdbImprimirNaoGDs.UseVisualStyleBackColor = True
        '
        'rdbImprimirGDs
        '
        Me.rdbImprimirGDs.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rdbImprimirGDs.AutoSize = True
        Me.rdbImprimirGDs.Location = New System.Drawing.Point(214, 3)
        Me.rdbImprimirGDs.Name = "rdbImprimirGDs"
        Me.rdbImprimirGDs.Size = New System.Drawing.Size(50, 17)
        Me.rdbImprimirGDs.TabIndex = 3
        Me.rdbImprimirGDs.Text = "GD's"
        Me.rdbImprimirGDs.UseVisualStyleBackColor = True
        '
        'rdbImprimirVinculadas
        '
        Me.rdbImprimirVinculadas.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rdbImprimirVinculadas.AutoSize = True
        Me.rdbImprimirVinculadas.Location = New System.Drawing.Point(270, 3)
        Me.rdbImprimirVinculadas.Name = "rdbImprimirVinculadas"
        Me.rdbImprimirVinculadas.Size = New System.Drawing.Size(85, 17)
        Me.rdbImprimirVinculadas.TabIndex = 4
        Me.rdbImprimirVinculadas.Text = "Vinculadas"
        Me.rdbImprimirVinculadas.UseVisualStyleBackColor = True
        '
        'rdbImprimirEmpresa
        '
        Me.rdbImprimirEmpresa.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rdbImprimirEmpresa.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.rdbImprimirEmpresa, 2)
        Me.rdbImprimirEmpresa.Location = New System.Drawing.Point(228, 26)
        Me.rdbImprimirEmpresa.Name = "rdbImprimirEmpresa"
        Me.rdbImprimirEmpresa.Size = New System.Drawing.Size(112, 17)
        Me.rdbImprimirEmpresa.TabIndex = 6
        Me.rdbImprimirEmpresa.TabStop = True
        Me.rdbImprimirEmpresa.Text = "Impressão Pritavex"
        Me.rdbImprimirEmpresa.UseVisualStyleBackColor = True
        Me.rdbImprimirEmpresa.Visible = False
        '
        'rdbImprimirGDsVinculadas
        '
        Me.rdbImprimirGDsVinculadas.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rdbImprimirGDsVinculadas.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.rdbImprimirGDsVinculadas, 2)
        Me.rdbImprimirGDsVinculadas.Location = New System.Drawing.Point(76, 26)
        Me.rdbImprimirGDsVinculadas.Name = "rdbImprimirGDsVinculadas"
        Me.rdbImprimirGDsVinculadas.Size = New System.Drawing.Size(125, 17)
        Me.rdbImprimirGDsVinculadas.TabIndex = 5
        Me.rdbImprimirGDsVinculadas.TabStop = True
        Me.rdbImprimirGDsVinculadas.Text = "GD's + Vinculadas"
        Me.rdbImprimirGDsVinculadas.UseVisualStyleBackColor = True
        '
        'rdbImprimirPorRotaAgrupamento
        '
        Me.rdbImprimirPorRotaAgrupamento.AutoSize = True
        Me.rdbImprimirPorRotaAgrupamento.Location = New System.Drawing.Point(6, 0)
        Me.rdbImprimirPorRotaAgrupamento.Name = "rdbImprimirPorRotaAgrupamento"
        Me.rdbImprimirPorRotaAgrupamento.Size = New System.Drawing.Size(14, 13)
        Me.rdbImprimirPorRotaAgrupamento.TabIndex = 0
        Me.rdbImprimirPorRotaAgrupamento.TabStop = True
        Me.rdbImprimirPorRotaAgrupamento.UseVisualStyleBackColor = True
        '
        'tlp_Filtros_Por_Fatura_Identificacao
        '
        Me.tlp_Filtros_Por_Fatura_Identificacao.ColumnCount = 1
        Me.tlp_Filtros_Por_Fatura_Identificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Por_Fatura_Identificacao.Controls.Add(Me.grpImprimirPorIdentificacao, 0, 2)
        Me.tlp_Filtros_Por_Fatura_Identificacao.Controls.Add(Me.grpImprimirPorFatura, 0, 0)
        Me.tlp_Filtros_Por_Fatura_Identificacao.Location = New System.Drawing.Point(3, 3)
        Me.tlp_Filtros_Por_Fatura_Identificacao.Name = "tlp_Filtros_Por_Fatura_Identificacao"
        Me.tlp_Filtros_Por_Fatura_Identificacao.RowCount = 3
        Me.tlp_Filtros_Por_Fatura_Identificacao.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp_Filtros_Por_Fatura_Identificacao.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_Filtros_Por_Fatura_Identificacao.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros_Por_Fatura_Identificacao.Size = New System.Drawing.Size(307, 298)
        Me.tlp_Filtros_Por_Fatura_Identificacao.TabIndex = 0
        '
        'grpImprimirPorIdentificacao
        '
        Me.grpImprimirPorIdentificacao.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpImprimirPorIdentificacao.Controls.Add(Me.tlp_Filtros_Identificacao)
        Me.grpImprimirPorIdentificacao.Controls.Add(Me.rdbImprimirPorIdentificacao)
        Me.grpImprimirPorIdentificacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpImprimirPorIdentificacao.Location = New System.Drawing.Point(3, 118)
        Me.grpImprimirPorIdentificacao.Name = "grpImprimirPorIdentificacao"
        Me.grpImprimirPorIdentificacao.Size = New System.Drawing.Size(301, 177)
        Me.grpImprimirPorIdentificacao.TabIndex = 3
        Me.grpImprimirPorIdentificacao.TabStop = False
        Me.grpImprimirPorIdentificacao.Text = "     Imprimir por Identificação do Consumidor"
        '
        'tlp_Filtros_Identificacao
        '
        Me.tlp_Filtros_Identificacao.ColumnCount = 1
        Me.tlp_Filtros_Identificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros_Identificacao.Controls.Add(Me.tlp_Filtros_Identificacao_Identificacao, 0, 0)
        Me.tlp_Filtros_Identificacao.Controls.Add(Me.tlp_Filtros_Identificacao_Periodo, 0, 2)
        Me.tlp_Filtros_Identificacao.Controls.Add(Me.lblInfoUnidadeConsumidora, 0, 1)
        Me.tlp_Filtros_Identificacao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_Filtros_Identificacao.Location = New System.Drawing.Point(3, 17)
        Me.tlp_Filtros_Identificacao.Name = "tlp_Filtros_Identificacao"
        Me.tlp_Filtros_Identificacao.RowCount = 3
        Me.tlp_Filtros_Identificacao.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp_Filtros_Identificacao.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros_Identificacao.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp_Filtros_Identificacao.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_Filtros_Identificacao.Size = New System.Drawing.Size(295, 157)
        Me.tlp_Filtros_Identificacao.TabIndex = 1
        '
        'tlp_Filtros_Identificacao_Identificacao
        '
        Me.tlp_Filtros_Identificacao_Identificacao.ColumnCount = 8
        Me.tlp_Filtros_Identificacao_Identificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Identificacao_Identificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Identificacao_Identificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.tlp_Filtros_Identificacao_Identificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Identificacao_Identificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.tlp_Filtros_Identificacao_Identificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Identificacao_Identificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Identificacao_Identificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros_Identificacao_Identificacao.Controls.Add(Me.txtConta, 5, 0)
        Me.tlp_Filtros_Identificacao_Identificacao.Controls.Add(Me.txtLivro, 3, 0)
        Me.tlp_Filtros_Identificacao_Identificacao.Controls.Add(Me.lblIdenficacao, 0, 0)
        Me.tlp_Filtros_Identificacao_Identificacao.Controls.Add(Me.lblSeparador1, 2, 0)
        Me.tlp_Filtros_Identificacao_Identificacao.Controls.Add(Me.lblSeparador2, 4, 0)
        Me.tlp_Filtros_Identificacao_Identificacao.Controls.Add(Me.txtZona, 1, 0)
        Me.tlp_Filtros_Identificacao_Identificacao.Controls.Add(Me.btnBuscarDadosIdentifcacao, 6, 0)
        Me.tlp_Filtros_Identificacao_Identificacao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_Filtros_Identificacao_Identificacao.Location = New System.Drawing.Point(3, 3)
        Me.tlp_Filtros_Identificacao_Identificacao.Name = "tlp_Filtros_Identificacao_Identificacao"
        Me.tlp_Filtros_Identificacao_Identificacao.RowCount = 1
        Me.tlp_Filtros_Identificacao_Identificacao.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros_Identificacao_Identificacao.Size = New System.Drawing.Size(289, 30)
        Me.tlp_Filtros_Identificacao_Identificacao.TabIndex = 0
        '
        'txtConta
        '
        Me.txtConta.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtConta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConta.Location = New System.Drawing.Point(184, 4)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.Size = New System.Drawing.Size(60, 21)
        Me.txtConta.TabIndex = 3
        '
        'txtLivro
        '
        Me.txtLivro.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLivro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLivro.Location = New System.Drawing.Point(135, 4)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.Size = New System.Drawing.Size(30, 21)
        Me.txtLivro.TabIndex = 2
        '
        'lblIdenficacao
        '
        Me.lblIdenficacao.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblIdenficacao.AutoSize = True
        Me.lblIdenficacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIdenficacao.Location = New System.Drawing.Point(3, 8)
        Me.lblIdenficacao.Name = "lblIdenficacao"
        Me.lblIdenficacao.Size = New System.Drawing.Size(67, 13)
        Me.lblIdenficacao.TabIndex = 0
        Me.lblIdenficacao.Text = "Identicação:"
        '
        'lblSeparador1
        '
        Me.lblSeparador1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSeparador1.Font = New System.Drawing.Font("Tahoma", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeparador1.Location = New System.Drawing.Point(122, 8)
        Me.lblSeparador1.Name = "lblSeparador1"
        Me.lblSeparador1.Size = New System.Drawing.Size(7, 13)
        Me.lblSeparador1.TabIndex = 1
        Me.lblSeparador1.Text = "."
        Me.lblSeparador1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblSeparador2
        '
        Me.lblSeparador2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSeparador2.Font = New System.Drawing.Font("Tahoma", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeparador2.Location = New System.Drawing.Point(171, 8)
        Me.lblSeparador2.Name = "lblSeparador2"
        Me.lblSeparador2.Size = New System.Drawing.Size(7, 13)
        Me.lblSeparador2.TabIndex = 2
        Me.lblSeparador2.Text = "."
        Me.lblSeparador2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtZona
        '
        Me.txtZona.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtZona.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZona.Location = New System.Drawing.Point(76, 4)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.Size = New System.Drawing.Size(40, 21)
        Me.txtZona.TabIndex = 1
        '
        'btnBuscarDadosIdentifcacao
        '
        Me.btnBuscarDadosIdentifcacao.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuscarDadosIdentifcacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuscarDadosIdentifcacao.Location = New System.Drawing.Point(250, 3)
        Me.btnBuscarDadosIdentifcacao.Name = "btnBuscarDadosIdentifcacao"
        Me.btnBuscarDadosIdentifcacao.Size = New System.Drawing.Size(36, 23)
        Me.btnBuscarDadosIdentifcacao.TabIndex = 4
        Me.btnBuscarDadosIdentifcacao.Text = "..."
        Me.btnBuscarDadosIdentifcacao.UseVisualStyleBackColor = True
        '
        'tlp_Filtros_Identificacao_Periodo
        '
        Me.tlp_Filtros_Identificacao_Periodo.ColumnCount = 1
        Me.tlp_Filtros_Identificacao_Periodo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros_Identificacao_Periodo.Controls.Add(Me.tlp_Filtros_Identificacao_Periodo_Periodo, 0, 1)
        Me.tlp_Filtros_Identificacao_Periodo.Controls.Add(Me.chkPeriodoFaturamento, 0, 0)
        Me.tlp_Filtros_Identificacao_Periodo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_Filtros_Identificacao_Periodo.Location = New System.Drawing.Point(3, 90)
        Me.tlp_Filtros_Identificacao_Periodo.Name = "tlp_Filtros_Identificacao_Periodo"
        Me.tlp_Filtros_Identificacao_Periodo.RowCount = 2
        Me.tlp_Filtros_Identificacao_Periodo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp_Filtros_Identificacao_Periodo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp_Filtros_Identificacao_Periodo.Size = New System.Drawing.Size(289, 64)
        Me.tlp_Filtros_Identificacao_Periodo.TabIndex = 3
        '
        'tlp_Filtros_Identificacao_Periodo_Periodo
        '
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.ColumnCount = 5
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.Controls.Add(Me.lblPeriodoDe, 0, 0)
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.Controls.Add(Me.lblPeriodoAte, 2, 0)
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.Controls.Add(Me.dtpPeriodoInicio, 1, 0)
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.Controls.Add(Me.dtpPeriodoFim, 3, 0)
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.Location = New System.Drawing.Point(3, 26)
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.Name = "tlp_Filtros_Identificacao_Periodo_Periodo"
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.RowCount = 1
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.Size = New System.Drawing.Size(283, 35)
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.TabIndex = 2
        '
        'lblPeriodoDe
        '
        Me.lblPeriodoDe.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPeriodoDe.AutoSize = True
        Me.lblPeriodoDe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodoDe.Location = New System.Drawing.Point(3, 11)
        Me.lblPeriodoDe.Name = "lblPeriodoDe"
        Me.lblPeriodoDe.Size = New System.Drawing.Size(24, 13)
        Me.lblPeriodoDe.TabIndex = 0
        Me.lblPeriodoDe.Text = "De:"
        '
        'lblPeriodoAte
        '
        Me.lblPeriodoAte.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPeriodoAte.AutoSize = True
        Me.lblPeriodoAte.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodoAte.Location = New System.Drawing.Point(111, 11)
        Me.lblPeriodoAte.Name = "lblPeriodoAte"
        Me.lblPeriodoAte.Size = New System.Drawing.Size(23, 13)
        Me.lblPeriodoAte.TabIndex = 2
        Me.lblPeriodoAte.Text = "até"
        '
        'dtpPeriodoInicio
        '
        Me.dtpPeriodoInicio.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.dtpPeriodoInicio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpPeriodoInicio.Location = New System.Drawing.Point(33, 7)
        Me.dtpPeriodoInicio.MaximumSize = New System.Drawing.Size(72, 21)
        Me.dtpPeriodoInicio.MinimumSize = New System.Drawing.Size(72, 20)
        Me.dtpPeriodoInicio.Name = "dtpPeriodoInicio"
        Me.dtpPeriodoInicio.Size = New System.Drawing.Size(72, 21)
        Me.dtpPeriodoInicio.TabIndex = 1
        '
        'dtpPeriodoFim
        '
        Me.dtpPeriodoFim.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.dtpPeriodoFim.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpPeriodoFim.Location = New System.Drawing.Point(140, 7)
        Me.dtpPeriodoFim.MaximumSize = New System.Drawing.Size(72, 21)
        Me.dtpPeriodoFim.MinimumSize = New System.Drawing.Size(72, 20)
        Me.dtpPeriodoFim.Name = "dtpPeriodoFim"
        Me.dtpPeriodoFim.Size = New System.Drawing.Size(72, 21)
        Me.dtpPeriodoFim.TabIndex = 2
        '
        'chkPeriodoFaturamento
        '
        Me.chkPeriodoFaturamento.AutoSize = True
        Me.chkPeriodoFaturamento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkPeriodoFaturamento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPeriodoFaturamento.Location = New System.Drawing.Point(3, 3)
        Me.chkPeriodoFaturamento.Name = "chkPeriodoFaturamento"
        Me.chkPeriodoFaturamento.Size = New System.Drawing.Size(283, 17)
        Me.chkPeriodoFaturamento.TabIndex = 0
        Me.chkPeriodoFaturamento.Text = "Opcional - Periodo Desejado"
        Me.chkPeriodoFaturamento.UseVisualStyleBackColor = True
        '
        'lblInfoUnidadeConsumidora
        '
        Me.lblInfoUnidadeConsumidora.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoUnidadeConsumidora.BackColor = System.Drawing.SystemColors.MenuBar
        Me.lblInfoUnidadeConsumidora.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfoUnidadeConsumidora.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoUnidadeConsumidora.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfoUnidadeConsumidora.Location = New System.Drawing.Point(3, 36)
        Me.lblInfoUnidadeConsumidora.Name = "lblInfoUnidadeConsumidora"
        Me.lblInfoUnidadeConsumidora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoUnidadeConsumidora.Size = New System.Drawing.Size(289, 51)
        Me.lblInfoUnidadeConsumidora.TabIndex = 33
        '
        'rdbImprimirPorIdentificacao
        '
        Me.rdbImprimirPorIdentificacao.AutoSize = True
        Me.rdbImprimirPorIdentificacao.Location = New System.Drawing.Point(6, 0)
        Me.rdbImprimirPorIdentificacao.Name = "rdbImprimirPorIdentificacao"
        Me.rdbImprimirPorIdentificacao.Size = New System.Drawing.Size(14, 13)
        Me.rdbImprimirPorIdentificacao.TabIndex = 0
        Me.rdbImprimirPorIdentificacao.TabStop = True
        Me.rdbImprimirPorIdentificacao.UseVisualStyleBackColor = True
        '
        'grpImprimirPorFatura
        '
        Me.grpImprimirPorFatura.Controls.Add(Me.tabControl_FaturaAvulsa)
        Me.grpImprimirPorFatura.Controls.Add(Me.rdbImprimirPorFatura)
        Me.grpImprimirPorFatura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpImprimirPorFatura.Location = New System.Drawing.Point(3, 3)
        Me.grpImprimirPorFatura.Name = "grpImprimirPorFatura"
        Me.grpImprimirPorFatura.Size = New System.Drawing.Size(301, 89)
        Me.grpImprimirPorFatura.TabIndex = 2
        Me.grpImprimirPorFatura.TabStop = False
        Me.grpImprimirPorFatura.Text = "     Imprimir por Fatura"
        '
        'tabControl_FaturaAvulsa
        '
        Me.tabControl_FaturaAvulsa.Controls.Add(Me.pageFaturaAvulsa)
        Me.tabControl_FaturaAvulsa.Controls.Add(Me.pageFaturaPorFaixa)
        Me.tabControl_FaturaAvulsa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControl_FaturaAvulsa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabControl_FaturaAvulsa.Location = New System.Drawing.Point(3, 17)
        Me.tabControl_FaturaAvulsa.Name = "tabControl_FaturaAvulsa"
        Me.tabControl_FaturaAvulsa.SelectedIndex = 0
        Me.tabControl_FaturaAvulsa.Size = New System.Drawing.Size(295, 69)
        Me.tabControl_FaturaAvulsa.TabIndex = 1
        '
        'pageFaturaAvulsa
        '
        Me.pageFaturaAvulsa.Controls.Add(Me.tlp_Filtros_Fatura_FaturaAvulsa)
        Me.pageFaturaAvulsa.Location = New System.Drawing.Point(4, 22)
        Me.pageFaturaAvulsa.Name = "pageFaturaAvulsa"
        Me.pageFaturaAvulsa.Padding = New System.Windows.Forms.Padding(3)
        Me.pageFaturaAvulsa.Size = New System.Drawing.Size(287, 43)
        Me.pageFaturaAvulsa.TabIndex = 0
        Me.pageFaturaAvulsa.Text = "Fatura Avulsa"
        Me.pageFaturaAvulsa.UseVisualStyleBackColor = True
        '
        'tlp_Filtros_Fatura_FaturaAvulsa
        '
        Me.tlp_Filtros_Fatura_FaturaAvulsa.ColumnCount = 3
        Me.tlp_Filtros_Fatura_FaturaAvulsa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Fatura_FaturaAvulsa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Fatura_FaturaAvulsa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros_Fatura_FaturaAvulsa.Controls.Add(Me.lblNumeroFatura, 0, 0)
        Me.tlp_Filtros_Fatura_FaturaAvulsa.Controls.Add(Me.txtNumeroFaturaAvulsa, 1, 0)
        Me.tlp_Filtros_Fatura_FaturaAvulsa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_Filtros_Fatura_FaturaAvulsa.Location = New System.Drawing.Point(3, 3)
        Me.tlp_Filtros_Fatura_FaturaAvulsa.Name = "tlp_Filtros_Fatura_FaturaAvulsa"
        Me.tlp_Filtros_Fatura_FaturaAvulsa.RowCount = 1
        Me.tlp_Filtros_Fatura_FaturaAvulsa.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros_Fatura_FaturaAvulsa.Size = New System.Drawing.Size(281, 37)
        Me.tlp_Filtros_Fatura_FaturaAvulsa.TabIndex = 0
        '
        'lblNumeroFatura
        '
        Me.lblNumeroFatura.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblNumeroFatura.AutoSize = True
        Me.lblNumeroFatura.Location = New System.Drawing.Point(3, 12)
        Me.lblNumeroFatura.Name = "lblNumeroFatura"
        Me.lblNumeroFatura.Size = New System.Drawing.Size(43, 13)
        Me.lblNumeroFatura.TabIndex = 0
        Me.lblNumeroFatura.Text = "Fatura:"
        '
        'txtNumeroFaturaAvulsa
        '
        Me.txtNumeroFaturaAvulsa.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNumeroFaturaAvulsa.Location = New System.Drawing.Point(52, 8)
        Me.txtNumeroFaturaAvulsa.Name = "txtNumeroFaturaAvulsa"
        Me.txtNumeroFaturaAvulsa.Size = New System.Drawing.Size(90, 21)
        Me.txtNumeroFaturaAvulsa.TabIndex = 2
        '
        'pageFaturaPorFaixa
        '
        Me.pageFaturaPorFaixa.Controls.Add(Me.tlp_Filtros_Fatura_FaturaFaixa)
        Me.pageFaturaPorFaixa.Location = New System.Drawing.Point(4, 22)
        Me.pageFaturaPorFaixa.Name = "pageFaturaPorFaixa"
        Me.pageFaturaPorFaixa.Padding = New System.Windows.Forms.Padding(3)
        Me.pageFaturaPorFaixa.Size = New System.Drawing.Size(287, 43)
        Me.pageFaturaPorFaixa.TabIndex = 1
        Me.pageFaturaPorFaixa.Text = "Fatura por Faixa"
        Me.pageFaturaPorFaixa.UseVisualStyleBackColor = True
        '
        'tlp_Filtros_Fatura_FaturaFaixa
        '
        Me.tlp_Filtros_Fatura_FaturaFaixa.ColumnCount = 5
        Me.tlp_Filtros_Fatura_FaturaFaixa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Fatura_FaturaFaixa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Fatura_FaturaFaixa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Fatura_FaturaFaixa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Filtros_Fatura_FaturaFaixa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros_Fatura_FaturaFaixa.Controls.Add(Me.txtFaixaFaturaInicio, 0, 0)
        Me.tlp_Filtros_Fatura_FaturaFaixa.Controls.Add(Me.lblFaixaDe, 0, 0)
        Me.tlp_Filtros_Fatura_FaturaFaixa.Controls.Add(Me.lblFaixaAte, 2, 0)
        Me.tlp_Filtros_Fatura_FaturaFaixa.Controls.Add(Me.txtFaixaFaturaFinal, 3, 0)
        Me.tlp_Filtros_Fatura_FaturaFaixa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_Filtros_Fatura_FaturaFaixa.Location = New System.Drawing.Point(3, 3)
        Me.tlp_Filtros_Fatura_FaturaFaixa.Name = "tlp_Filtros_Fatura_FaturaFaixa"
        Me.tlp_Filtros_Fatura_FaturaFaixa.RowCount = 1
        Me.tlp_Filtros_Fatura_FaturaFaixa.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Filtros_Fatura_FaturaFaixa.Size = New System.Drawing.Size(281, 37)
        Me.tlp_Filtros_Fatura_FaturaFaixa.TabIndex = 1
        '
        'txtFaixaFaturaInicio
        '
        Me.txtFaixaFaturaInicio.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFaixaFaturaInicio.Location = New System.Drawing.Point(33, 8)
        Me.txtFaixaFaturaInicio.Name = "txtFaixaFaturaInicio"
        Me.txtFaixaFaturaInicio.Size = New System.Drawing.Size(90, 21)
        Me.txtFaixaFaturaInicio.TabIndex = 3
        '
        'lblFaixaDe
        '
        Me.lblFaixaDe.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblFaixaDe.AutoSize = True
        Me.lblFaixaDe.Location = New System.Drawing.Point(3, 12)
        Me.lblFaixaDe.Name = "lblFaixaDe"
        Me.lblFaixaDe.Size = New System.Drawing.Size(24, 13)
        Me.lblFaixaDe.TabIndex = 0
        Me.lblFaixaDe.Text = "De:"
        '
        'lblFaixaAte
        '
        Me.lblFaixaAte.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblFaixaAte.AutoSize = True
        Me.lblFaixaAte.Location = New System.Drawing.Point(129, 12)
        Me.lblFaixaAte.Name = "lblFaixaAte"
        Me.lblFaixaAte.Size = New System.Drawing.Size(23, 13)
        Me.lblFaixaAte.TabIndex = 2
        Me.lblFaixaAte.Text = "até"
        '
        'txtFaixaFaturaFinal
        '
        Me.txtFaixaFaturaFinal.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFaixaFaturaFinal.Location = New System.Drawing.Point(158, 8)
        Me.txtFaixaFaturaFinal.Name = "txtFaixaFaturaFinal"
        Me.txtFaixaFaturaFinal.Size = New System.Drawing.Size(90, 21)
        Me.txtFaixaFaturaFinal.TabIndex = 4
        '
        'rdbImprimirPorFatura
        '
        Me.rdbImprimirPorFatura.AutoSize = True
        Me.rdbImprimirPorFatura.Location = New System.Drawing.Point(6, 0)
        Me.rdbImprimirPorFatura.Name = "rdbImprimirPorFatura"
        Me.rdbImprimirPorFatura.Size = New System.Drawing.Size(14, 13)
        Me.rdbImprimirPorFatura.TabIndex = 0
        Me.rdbImprimirPorFatura.TabStop = True
        Me.rdbImprimirPorFatura.UseVisualStyleBackColor = True
        '
        'tlp_Parametros
        '
        Me.tlp_Parametros.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlp_Parametros.AutoSize = True
        Me.tlp_Parametros.ColumnCount = 3
        Me.tlp_Parametros.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Parametros.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_Parametros.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_Parametros.Controls.Add(Me.grpParametros, 1, 0)
        Me.tlp_Parametros.Controls.Add(Me.grpMesAno, 0, 0)
        Me.tlp_Parametros.Location = New System.Drawing.Point(3, 3)
        Me.tlp_Parametros.MinimumSize = New System.Drawing.Size(482, 51)
        Me.tlp_Parametros.Name = "tlp_Parametros"
        Me.tlp_Parametros.RowCount = 1
        Me.tlp_Parametros.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlp_Parametros.Size = New System.Drawing.Size(742, 51)
        Me.tlp_Parametros.TabIndex = 0
        '
        'grpParametros
        '
        Me.grpParametros.Controls.Add(Me.chkImprimeLogo)
        Me.grpParametros.Controls.Add(Me.chkQuitacaoDebitos)
        Me.grpParametros.Controls.Add(Me.chkFrenteVerso)
        Me.grpParametros.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpParametros.Location = New System.Drawing.Point(93, 3)
        Me.grpParametros.Name = "grpParametros"
        Me.grpParametros.Size = New System.Drawing.Size(649, 44)
        Me.grpParametros.TabIndex = 1
        Me.grpParametros.TabStop = False
        Me.grpParametros.Text = "Parâmetros de Impressão:"
        '
        'chkImprimeLogo
        '
        Me.chkImprimeLogo.AutoSize = True
        Me.chkImprimeLogo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkImprimeLogo.Location = New System.Drawing.Point(265, 21)
        Me.chkImprimeLogo.Name = "chkImprimeLogo"
        Me.chkImprimeLogo.Size = New System.Drawing.Size(90, 17)
        Me.chkImprimeLogo.TabIndex = 3
        Me.chkImprimeLogo.Text = "Imprime Logo"
        Me.chkImprimeLogo.UseVisualStyleBackColor = True
        '
        'chkQuitacaoDebitos
        '
        Me.chkQuitacaoDebitos.AutoSize = True
        Me.chkQuitacaoDebitos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkQuitacaoDebitos.Location = New System.Drawing.Point(6, 21)
        Me.chkQuitacaoDebitos.Name = "chkQuitacaoDebitos"
        Me.chkQuitacaoDebitos.Size = New System.Drawing.Size(133, 17)
        Me.chkQuitacaoDebitos.TabIndex = 0
        Me.chkQuitacaoDebitos.Text = "Imp. Quitação Débitos"
        Me.chkQuitacaoDebitos.UseVisualStyleBackColor = True
        '
        'chkFrenteVerso
        '
        Me.chkFrenteVerso.AutoSize = True
        Me.chkFrenteVerso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFrenteVerso.Location = New System.Drawing.Point(145, 21)
        Me.chkFrenteVerso.Name = "chkFrenteVerso"
        Me.chkFrenteVerso.Size = New System.Drawing.Size(114, 17)
        Me.chkFrenteVerso.TabIndex = 2
        Me.chkFrenteVerso.Text = "Imp. Frente/Verso"
        Me.chkFrenteVerso.UseVisualStyleBackColor = True
        '
        'grpMesAno
        '
        Me.grpMesAno.Controls.Add(Me.dtpMesAno)
        Me.grpMesAno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMesAno.Location = New System.Drawing.Point(3, 3)
        Me.grpMesAno.MaximumSize = New System.Drawing.Size(84, 44)
        Me.grpMesAno.MinimumSize = New System.Drawing.Size(84, 44)
        Me.grpMesAno.Name = "grpMesAno"
        Me.grpMesAno.Size = New System.Drawing.Size(84, 44)
        Me.grpMesAno.TabIndex = 0
        Me.grpMesAno.TabStop = False
        Me.grpMesAno.Text = "Mês/Ano:"
        '
        'dtpMesAno
        '
        Me.dtpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMesAno.Location = New System.Drawing.Point(6, 18)
        Me.dtpMesAno.MaximumSize = New System.Drawing.Size(72, 21)
        Me.dtpMesAno.MinimumSize = New System.Drawing.Size(72, 20)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(72, 21)
        Me.dtpMesAno.TabIndex = 1
        '
        'tlpBotoes
        '
        Me.tlpBotoes.ColumnCount = 3
        Me.tlpBotoes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBotoes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpBotoes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpBotoes.Controls.Add(Me.btnLimpar, 1, 0)
        Me.tlpBotoes.Controls.Add(Me.btnImprimir, 2, 0)
        Me.tlpBotoes.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.tlpBotoes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpBotoes.Location = New System.Drawing.Point(3, 418)
        Me.tlpBotoes.Name = "tlpBotoes"
        Me.tlpBotoes.RowCount = 1
        Me.tlpBotoes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpBotoes.Size = New System.Drawing.Size(742, 31)
        Me.tlpBotoes.TabIndex = 2
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.chkAgrupamento, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.txtZLCS, 1, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(550, 25)
        Me.TableLayoutPanel3.TabIndex = 3
        '
        'chkAgrupamento
        '
        Me.chkAgrupamento.AutoSize = True
        Me.chkAgrupamento.Location = New System.Drawing.Point(3, 3)
        Me.chkAgrupamento.Name = "chkAgrupamento"
        Me.chkAgrupamento.Size = New System.Drawing.Size(113, 17)
        Me.chkAgrupamento.TabIndex = 0
        Me.chkAgrupamento.Text = "Agruapamento UC"
        Me.chkAgrupamento.UseVisualStyleBackColor = True
        Me.chkAgrupamento.Visible = False
        '
        'txtZLCS
        '
        Me.txtZLCS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtZLCS.Location = New System.Drawing.Point(122, 3)
        Me.txtZLCS.Name = "txtZLCS"
        Me.txtZLCS.Size = New System.Drawing.Size(425, 20)
        Me.txtZLCS.TabIndex = 1
        Me.txtZLCS.Visible = False
        '
        'frmImpressaoFaturas_v2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.grpPrincipal)
        Me.Controls.Add(Me.panelHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmImpressaoFaturas_v2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Impressão de Faturas"
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrincipal.ResumeLayout(False)
        Me.tlp_Principal.ResumeLayout(False)
        Me.tlp_Principal.PerformLayout()
        Me.tlp_Filtros.ResumeLayout(False)
        Me.grpImprimirPorRotaAgrupamento.ResumeLayout(False)
        Me.grpImprimirPorRotaAgrupamento.PerformLayout()
        Me.tlp_Filtros_Rotas.ResumeLayout(False)
        Me.tlp_Filtros_Rotas.PerformLayout()
        Me.tlp_Filtros_Rotas_Agrupamento.ResumeLayout(False)
        Me.tlp_Filtros_Rotas_Agrupamento.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.tlp_Filtros_Por_Fatura_Identificacao.ResumeLayout(False)
        Me.grpImprimirPorIdentificacao.ResumeLayout(False)
        Me.grpImprimirPorIdentificacao.PerformLayout()
        Me.tlp_Filtros_Identificacao.ResumeLayout(False)
        Me.tlp_Filtros_Identificacao_Identificacao.ResumeLayout(False)
        Me.tlp_Filtros_Identificacao_Identificacao.PerformLayout()
        Me.tlp_Filtros_Identificacao_Periodo.ResumeLayout(False)
        Me.tlp_Filtros_Identificacao_Periodo.PerformLayout()
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.ResumeLayout(False)
        Me.tlp_Filtros_Identificacao_Periodo_Periodo.PerformLayout()
        Me.grpImprimirPorFatura.ResumeLayout(False)
        Me.grpImprimirPorFatura.PerformLayout()
        Me.tabControl_FaturaAvulsa.ResumeLayout(False)
        Me.pageFaturaAvulsa.ResumeLayout(False)
        Me.tlp_Filtros_Fatura_FaturaAvulsa.ResumeLayout(False)
        Me.tlp_Filtros_Fatura_FaturaAvulsa.PerformLayout()
        Me.pageFaturaPorFaixa.ResumeLayout(False)
        Me.tlp_Filtros_Fatura_FaturaFaixa.ResumeLayout(False)
        Me.tlp_Filtros_Fatura_FaturaFaixa.PerformLayout()
        Me.tlp_Parametros.ResumeLayout(False)
        Me.grpParametros.ResumeLayout(False)
        Me.grpParametros.PerformLayout()
        Me.grpMesAno.ResumeLayout(False)
        Me.tlpBotoes.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpPrincipal As RoundRectGroupBox
    Friend WithEvents panelHeader As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pbxHeader As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents tlp_Principal As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlp_Parametros As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkFrenteVerso As System.Windows.Forms.CheckBox
    Friend WithEvents chkQuitacaoDebitos As System.Windows.Forms.CheckBox
    Friend WithEvents grpMesAno As System.Windows.Forms.GroupBox
    Friend WithEvents grpParametros As System.Windows.Forms.GroupBox
    Friend WithEvents tlp_Filtros As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlp_Filtros_Por_Fatura_Identificacao As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpImprimirPorFatura As System.Windows.Forms.GroupBox
    Friend WithEvents rdbImprimirPorFatura As System.Windows.Forms.RadioButton
    Friend WithEvents grpImprimirPorRotaAgrupamento As System.Windows.Forms.GroupBox
    Friend WithEvents rdbImprimirPorRotaAgrupamento As System.Windows.Forms.RadioButton
    Friend WithEvents grpImprimirPorIdentificacao As System.Windows.Forms.GroupBox
    Friend WithEvents rdbImprimirPorIdentificacao As System.Windows.Forms.RadioButton
    Friend WithEvents tabControl_FaturaAvulsa As System.Windows.Forms.TabControl
    Friend WithEvents pageFaturaAvulsa As System.Windows.Forms.TabPage
    Friend WithEvents tlp_Filtros_Fatura_FaturaAvulsa As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblNumeroFatura As System.Windows.Forms.Label
    Friend WithEvents txtNumeroFaturaAvulsa As System.Windows.Forms.TextBox
    Friend WithEvents pageFaturaPorFaixa As System.Windows.Forms.TabPage
    Friend WithEvents tlp_Filtros_Fatura_FaturaFaixa As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtFaixaFaturaInicio As System.Windows.Forms.TextBox
    Friend WithEvents lblFaixaDe As System.Windows.Forms.Label
    Friend WithEvents lblFaixaAte As System.Windows.Forms.Label
    Friend WithEvents txtFaixaFaturaFinal As System.Windows.Forms.TextBox
    Friend WithEvents tlp_Filtros_Identificacao As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlp_Filtros_Identificacao_Identificacao As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtConta As System.Windows.Forms.TextBox
    Friend WithEvents txtLivro As System.Windows.Forms.TextBox
    Friend WithEvents lblIdenficacao As System.Windows.Forms.Label
    Friend WithEvents lblSeparador1 As System.Windows.Forms.Label
    Friend WithEvents lblSeparador2 As System.Windows.Forms.Label
    Friend WithEvents txtZona As System.Windows.Forms.TextBox
    Friend WithEvents btnBuscarDadosIdentifcacao As System.Windows.Forms.Button
    Public WithEvents lblInfoUnidadeConsumidora As System.Windows.Forms.Label
    Friend WithEvents tlp_Filtros_Identificacao_Periodo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlp_Filtros_Identificacao_Periodo_Periodo As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblPeriodoDe As System.Windows.Forms.Label
    Friend WithEvents lblPeriodoAte As System.Windows.Forms.Label
    Friend WithEvents chkPeriodoFaturamento As System.Windows.Forms.CheckBox
    Friend WithEvents tlp_Filtros_Rotas As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlp_Filtros_Rotas_Agrupamento As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblAgrupamento As System.Windows.Forms.Label
    Friend WithEvents cmbAgrupamento As System.Windows.Forms.ComboBox
    Friend WithEvents btnBuscarRotas As System.Windows.Forms.Button
    Friend WithEvents dtpMesAno As dalmera.UI.Desktop.dtpAnoMes
    Public WithEvents lstRotas As System.Windows.Forms.ListView
    Friend WithEvents btnLimpar As System.Windows.Forms.Button
    Friend WithEvents btnImprimir As System.Windows.Forms.Button
    Friend WithEvents tlpBotoes As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dtpPeriodoInicio As dtpAnoMes
    Friend WithEvents dtpPeriodoFim As dtpAnoMes
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents rdbEmFaturamento As RadioButton
    Friend WithEvents rdbEmArrecadacao As RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents rdbImprimirTodas As RadioButton
    Friend WithEvents rdbImprimirNaoGDs As RadioButton
    Friend WithEvents rdbImprimirGDs As RadioButton
    Friend WithEvents rdbImprimirVinculadas As RadioButton
    Friend WithEvents chkImprimeLogo As CheckBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents chkAgrupamento As CheckBox
    Friend WithEvents txtZLCS As TextBox
    Friend WithEvents rdbImprimirEmpresa As RadioButton
    Friend WithEvents rdbImprimirGDsVinculadas As RadioButton
    Friend WithEvents chkMobile As CheckBox
End Class
