<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFechamentoFaturamento911
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFechamentoFaturamento911))
        Me.chkNotTemporary = New System.Windows.Forms.CheckBox()
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.RoundRectGroupBox1 = New RoundRectGroupBox()
        Me.tlpPrincipal = New System.Windows.Forms.TableLayoutPanel()
        Me.tlpRow1 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpRota = New System.Windows.Forms.GroupBox()
        Me.chkRota = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtRota = New System.Windows.Forms.TextBox()
        Me.lblRota = New System.Windows.Forms.Label()
        Me.grpIdentificacaoUnidadeConsumidora = New System.Windows.Forms.GroupBox()
        Me.chkFiltrarIdentificacaoUnidadeConsumidora = New System.Windows.Forms.CheckBox()
        Me.tlpIdentificacao = New System.Windows.Forms.TableLayoutPanel()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.lblSeparador1 = New System.Windows.Forms.Label()
        Me.lblSeparador2 = New System.Windows.Forms.Label()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.grpLimpaIdentificacaoUnidadeConsumidora = New System.Windows.Forms.Button()
        Me.lblIdentificacao = New System.Windows.Forms.Label()
        Me.grpFaturamento = New System.Windows.Forms.GroupBox()
        Me.chkEmArrecadacao = New System.Windows.Forms.CheckBox()
        Me.grpMesAno = New System.Windows.Forms.GroupBox()
        Me.tlp_MesAno = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpMesAnoAte = New dtpAnoMes()
        Me.dtpMesAnoDe = New dtpAnoMes()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnProcessarDados = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnExportarCSV = New System.Windows.Forms.Button()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.btnValidarFaturamento = New System.Windows.Forms.Button()
        Me.grpParametrosImpressao = New System.Windows.Forms.GroupBox()
        Me.tlpParametrosImpressao = New System.Windows.Forms.TableLayoutPanel()
        Me.grpParametroAssociados = New System.Windows.Forms.GroupBox()
        Me.lstParametroAssociados = New System.Windows.Forms.ListView()
        Me.grpParametroClasses = New System.Windows.Forms.GroupBox()
        Me.lstParametroClasses = New System.Windows.Forms.ListView()
        Me.grpParametroGrupos = New System.Windows.Forms.GroupBox()
        Me.lstParametroGrupos = New System.Windows.Forms.ListView()
        Me.grpParametroMesAno = New System.Windows.Forms.GroupBox()
        Me.lstParametroMesAno = New System.Windows.Forms.ListView()
        Me.chkTotClasseGeral = New System.Windows.Forms.CheckBox()
        Me.chkTotGeral = New System.Windows.Forms.CheckBox()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RoundRectGroupBox1.SuspendLayout()
        Me.tlpPrincipal.SuspendLayout()
        Me.tlpRow1.SuspendLayout()
        Me.grpRota.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.grpIdentificacaoUnidadeConsumidora.SuspendLayout()
        Me.tlpIdentificacao.SuspendLayout()
        Me.grpFaturamento.SuspendLayout()
        Me.grpMesAno.SuspendLayout()
        Me.tlp_MesAno.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpParametrosImpressao.SuspendLayout()
        Me.tlpParametrosImpressao.SuspendLayout()
        Me.grpParametroAssociados.SuspendLayout()
        Me.grpParametroClasses.SuspendLayout()
        Me.grpParametroGrupos.SuspendLayout()
        Me.grpParametroMesAno.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkNotTemporary
        '
        Me.chkNotTemporary.AutoSize = True
        Me.chkNotTemporary.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.chkNotTemporary.Location = New System.Drawing.Point(0, 712)
        Me.chkNotTemporary.Name = "chkNotTemporary"
        Me.chkNotTemporary.Size = New System.Drawing.Size(1008, 17)
        Me.chkNotTemporary.TabIndex = 5
        Me.chkNotTemporary.Text = "CRIAR TABELAS NÃO TEMPORARIAS PARA VALIDAÇÃO"
        Me.chkNotTemporary.UseVisualStyleBackColor = True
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
        Me.panelHeader.Size = New System.Drawing.Size(1008, 57)
        Me.panelHeader.TabIndex = 34
        '
        'pbxHeader
        '
        Me.pbxHeader.BackColor = System.Drawing.Color.Transparent
        Me.pbxHeader.Image = My.Resources.Resources.report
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
        Me.lblHeader.Size = New System.Drawing.Size(352, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Fechamento do Faturamento (9.11)"
        '
        'RoundRectGroupBox1
        '
        Me.RoundRectGroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RoundRectGroupBox1.Controls.Add(Me.tlpPrincipal)
        Me.RoundRectGroupBox1.Location = New System.Drawing.Point(12, 63)
        Me.RoundRectGroupBox1.Name = "RoundRectGroupBox1"
        Me.RoundRectGroupBox1.Size = New System.Drawing.Size(984, 645)
        Me.RoundRectGroupBox1.TabIndex = 35
        Me.RoundRectGroupBox1.TabStop = False
        Me.RoundRectGroupBox1.Text = "RoundRectGroupBox1"
        '
        'tlpPrincipal
        '
        Me.tlpPrincipal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpPrincipal.ColumnCount = 1
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.Controls.Add(Me.tlpRow1, 0, 0)
        Me.tlpPrincipal.Controls.Add(Me.TableLayoutPanel1, 0, 3)
        Me.tlpPrincipal.Controls.Add(Me.grpParametrosImpressao, 0, 2)
        Me.tlpPrincipal.Location = New System.Drawing.Point(6, 12)
        Me.tlpPrincipal.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.tlpPrincipal.Name = "tlpPrincipal"
        Me.tlpPrincipal.RowCount = 4
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpPrincipal.Size = New System.Drawing.Size(972, 630)
        Me.tlpPrincipal.TabIndex = 2
        '
        'tlpRow1
        '
        Me.tlpRow1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpRow1.AutoSize = True
        Me.tlpRow1.ColumnCount = 5
        Me.tlpRow1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRow1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRow1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRow1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRow1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRow1.Controls.Add(Me.grpRota, 3, 0)
        Me.tlpRow1.Controls.Add(Me.grpIdentificacaoUnidadeConsumidora, 2, 0)
        Me.tlpRow1.Controls.Add(Me.grpFaturamento, 0, 0)
        Me.tlpRow1.Controls.Add(Me.grpMesAno, 1, 0)
        Me.tlpRow1.Controls.Add(Me.btnProcessarDados, 4, 0)
        Me.tlpRow1.Location = New System.Drawing.Point(3, 3)
        Me.tlpRow1.Name = "tlpRow1"
        Me.tlpRow1.RowCount = 1
        Me.tlpRow1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpRow1.Size = New System.Drawing.Size(966, 53)
        Me.tlpRow1.TabIndex = 38
        '
        'grpRota
        '
        Me.grpRota.Controls.Add(Me.chkRota)
        Me.grpRota.Controls.Add(Me.TableLayoutPanel2)
        Me.grpRota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRota.Location = New System.Drawing.Point(677, 3)
        Me.grpRota.MaximumSize = New System.Drawing.Size(211, 47)
        Me.grpRota.MinimumSize = New System.Drawing.Size(211, 47)
        Me.grpRota.Name = "grpRota"
        Me.grpRota.Size = New System.Drawing.Size(211, 47)
        Me.grpRota.TabIndex = 41
        Me.grpRota.TabStop = False
        '
        'chkRota
        '
        Me.chkRota.AutoSize = True
        Me.chkRota.Checked = True
        Me.chkRota.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRota.Location = New System.Drawing.Point(3, 0)
        Me.chkRota.Name = "chkRota"
        Me.chkRota.Size = New System.Drawing.Size(59, 17)
        Me.chkRota.TabIndex = 3
        Me.chkRota.Text = "Rotas"
        Me.chkRota.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.txtRota, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblRota, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel2.MaximumSize = New System.Drawing.Size(0, 26)
        Me.TableLayoutPanel2.MinimumSize = New System.Drawing.Size(100, 26)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(205, 26)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'txtRota
        '
        Me.txtRota.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRota.Location = New System.Drawing.Point(46, 3)
        Me.txtRota.MaxLength = 0
        Me.txtRota.Name = "txtRota"
        Me.txtRota.Size = New System.Drawing.Size(156, 21)
        Me.txtRota.TabIndex = 1
        '
        'lblRota
        '
        Me.lblRota.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRota.AutoSize = True
        Me.lblRota.Location = New System.Drawing.Point(3, 6)
        Me.lblRota.Name = "lblRota"
        Me.lblRota.Size = New System.Drawing.Size(37, 13)
        Me.lblRota.TabIndex = 5
        Me.lblRota.Text = "Rota:"
        '
        'grpIdentificacaoUnidadeConsumidora
        '
        Me.grpIdentificacaoUnidadeConsumidora.Controls.Add(Me.chkFiltrarIdentificacaoUnidadeConsumidora)
        Me.grpIdentificacaoUnidadeConsumidora.Controls.Add(Me.tlpIdentificacao)
        Me.grpIdentificacaoUnidadeConsumidora.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpIdentificacaoUnidadeConsumidora.Location = New System.Drawing.Point(364, 3)
        Me.grpIdentificacaoUnidadeConsumidora.MaximumSize = New System.Drawing.Size(0, 47)
        Me.grpIdentificacaoUnidadeConsumidora.MinimumSize = New System.Drawing.Size(307, 47)
        Me.grpIdentificacaoUnidadeConsumidora.Name = "grpIdentificacaoUnidadeConsumidora"
        Me.grpIdentificacaoUnidadeConsumidora.Size = New System.Drawing.Size(307, 47)
        Me.grpIdentificacaoUnidadeConsumidora.TabIndex = 40
        Me.grpIdentificacaoUnidadeConsumidora.TabStop = False
        '
        'chkFiltrarIdentificacaoUnidadeConsumidora
        '
        Me.chkFiltrarIdentificacaoUnidadeConsumidora.AutoSize = True
        Me.chkFiltrarIdentificacaoUnidadeConsumidora.Checked = True
        Me.chkFiltrarIdentificacaoUnidadeConsumidora.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFiltrarIdentificacaoUnidadeConsumidora.Location = New System.Drawing.Point(3, 0)
        Me.chkFiltrarIdentificacaoUnidadeConsumidora.Name = "chkFiltrarIdentificacaoUnidadeConsumidora"
        Me.chkFiltrarIdentificacaoUnidadeConsumidora.Size = New System.Drawing.Size(246, 17)
        Me.chkFiltrarIdentificacaoUnidadeConsumidora.TabIndex = 3
        Me.chkFiltrarIdentificacaoUnidadeConsumidora.Text = "Identificação da Unidade Consumidora:"
        Me.chkFiltrarIdentificacaoUnidadeConsumidora.UseVisualStyleBackColor = True
        '
        'tlpIdentificacao
        '
        Me.tlpIdentificacao.ColumnCount = 8
        Me.tlpIdentificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpIdentificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpIdentificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.tlpIdentificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpIdentificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.tlpIdentificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpIdentificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpIdentificacao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpIdentificacao.Controls.Add(Me.txtConta, 5, 0)
        Me.tlpIdentificacao.Controls.Add(Me.txtLivro, 3, 0)
        Me.tlpIdentificacao.Controls.Add(Me.lblSeparador1, 2, 0)
        Me.tlpIdentificacao.Controls.Add(Me.lblSeparador2, 4, 0)
        Me.tlpIdentificacao.Controls.Add(Me.txtZona, 1, 0)
        Me.tlpIdentificacao.Controls.Add(Me.grpLimpaIdentificacaoUnidadeConsumidora, 6, 0)
        Me.tlpIdentificacao.Controls.Add(Me.lblIdentificacao, 0, 0)
        Me.tlpIdentificacao.Location = New System.Drawing.Point(3, 17)
        Me.tlpIdentificacao.MaximumSize = New System.Drawing.Size(0, 26)
        Me.tlpIdentificacao.MinimumSize = New System.Drawing.Size(303, 26)
        Me.tlpIdentificacao.Name = "tlpIdentificacao"
        Me.tlpIdentificacao.RowCount = 1
        Me.tlpIdentificacao.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpIdentificacao.Size = New System.Drawing.Size(303, 26)
        Me.tlpIdentificacao.TabIndex = 2
        '
        'txtConta
        '
        Me.txtConta.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtConta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConta.Location = New System.Drawing.Point(211, 3)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.Size = New System.Drawing.Size(60, 21)
        Me.txtConta.TabIndex = 3
        '
        'txtLivro
        '
        Me.txtLivro.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLivro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLivro.Location = New System.Drawing.Point(162, 3)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.Size = New System.Drawing.Size(30, 21)
        Me.txtLivro.TabIndex = 2
        '
        'lblSeparador1
        '
        Me.lblSeparador1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSeparador1.Font = New System.Drawing.Font("Tahoma", 5.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeparador1.Location = New System.Drawing.Point(149, 6)
        Me.lblSeparador1.Name = "lblSeparador1"
        Me.lblSeparador1.Size = New System.Drawing.Size(7, 13)
        Me.lblSeparador1.TabIndex = 1
        Me.lblSeparador1.Text = "."
        Me.lblSeparador1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblSeparador2
        '
        Me.lblSeparador2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSeparador2.Font = New System.Drawing.Font("Tahoma", 5.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeparador2.Location = New System.Drawing.Point(198, 6)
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
        Me.txtZona.Location = New System.Drawing.Point(93, 3)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.Size = New System.Drawing.Size(50, 21)
        Me.txtZona.TabIndex = 1
        '
        'grpLimpaIdentificacaoUnidadeConsumidora
        '
        Me.grpLimpaIdentificacaoUnidadeConsumidora.Dock = System.Windows.Forms.DockStyle.Left
        Me.grpLimpaIdentificacaoUnidadeConsumidora.FlatAppearance.BorderSize = 0
        Me.grpLimpaIdentificacaoUnidadeConsumidora.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.grpLimpaIdentificacaoUnidadeConsumidora.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.grpLimpaIdentificacaoUnidadeConsumidora.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpLimpaIdentificacaoUnidadeConsumidora.Image = My.Resources.Resources.cancel
        Me.grpLimpaIdentificacaoUnidadeConsumidora.Location = New System.Drawing.Point(277, 3)
        Me.grpLimpaIdentificacaoUnidadeConsumidora.Name = "grpLimpaIdentificacaoUnidadeConsumidora"
        Me.grpLimpaIdentificacaoUnidadeConsumidora.Size = New System.Drawing.Size(20, 20)
        Me.grpLimpaIdentificacaoUnidadeConsumidora.TabIndex = 4
        Me.grpLimpaIdentificacaoUnidadeConsumidora.UseVisualStyleBackColor = True
        '
        'lblIdentificacao
        '
        Me.lblIdentificacao.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblIdentificacao.AutoSize = True
        Me.lblIdentificacao.Location = New System.Drawing.Point(3, 6)
        Me.lblIdentificacao.Name = "lblIdentificacao"
        Me.lblIdentificacao.Size = New System.Drawing.Size(84, 13)
        Me.lblIdentificacao.TabIndex = 5
        Me.lblIdentificacao.Text = "Identificação:"
        '
        'grpFaturamento
        '
        Me.grpFaturamento.Controls.Add(Me.chkEmArrecadacao)
        Me.grpFaturamento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpFaturamento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpFaturamento.Location = New System.Drawing.Point(3, 3)
        Me.grpFaturamento.Name = "grpFaturamento"
        Me.grpFaturamento.Size = New System.Drawing.Size(125, 47)
        Me.grpFaturamento.TabIndex = 39
        Me.grpFaturamento.TabStop = False
        Me.grpFaturamento.Text = "Faturamento"
        '
        'chkEmArrecadacao
        '
        Me.chkEmArrecadacao.AutoSize = True
        Me.chkEmArrecadacao.Checked = True
        Me.chkEmArrecadacao.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEmArrecadacao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkEmArrecadacao.Location = New System.Drawing.Point(3, 17)
        Me.chkEmArrecadacao.Name = "chkEmArrecadacao"
        Me.chkEmArrecadacao.Size = New System.Drawing.Size(119, 27)
        Me.chkEmArrecadacao.TabIndex = 4
        Me.chkEmArrecadacao.Text = "Em Arrecadação"
        Me.chkEmArrecadacao.UseVisualStyleBackColor = True
        '
        'grpMesAno
        '
        Me.grpMesAno.Controls.Add(Me.tlp_MesAno)
        Me.grpMesAno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMesAno.Location = New System.Drawing.Point(134, 3)
        Me.grpMesAno.MaximumSize = New System.Drawing.Size(224, 44)
        Me.grpMesAno.MinimumSize = New System.Drawing.Size(224, 44)
        Me.grpMesAno.Name = "grpMesAno"
        Me.grpMesAno.Size = New System.Drawing.Size(224, 44)
        Me.grpMesAno.TabIndex = 1
        Me.grpMesAno.TabStop = False
        Me.grpMesAno.Text = "Mês/Ano:"
        '
        'tlp_MesAno
        '
        Me.tlp_MesAno.AutoSize = True
        Me.tlp_MesAno.ColumnCount = 4
        Me.tlp_MesAno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_MesAno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_MesAno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_MesAno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_MesAno.Controls.Add(Me.Label1, 0, 0)
        Me.tlp_MesAno.Controls.Add(Me.dtpMesAnoAte, 3, 0)
        Me.tlp_MesAno.Controls.Add(Me.dtpMesAnoDe, 1, 0)
        Me.tlp_MesAno.Controls.Add(Me.Label2, 2, 0)
        Me.tlp_MesAno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_MesAno.Location = New System.Drawing.Point(3, 17)
        Me.tlp_MesAno.Name = "tlp_MesAno"
        Me.tlp_MesAno.RowCount = 1
        Me.tlp_MesAno.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_MesAno.Size = New System.Drawing.Size(218, 24)
        Me.tlp_MesAno.TabIndex = 35
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(25, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "De:"
        '
        'dtpMesAnoAte
        '
        Me.dtpMesAnoAte.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMesAnoAte.Location = New System.Drawing.Point(144, 3)
        Me.dtpMesAnoAte.MaximumSize = New System.Drawing.Size(72, 21)
        Me.dtpMesAnoAte.MinimumSize = New System.Drawing.Size(72, 20)
        Me.dtpMesAnoAte.Name = "dtpMesAnoAte"
        Me.dtpMesAnoAte.Size = New System.Drawing.Size(72, 20)
        Me.dtpMesAnoAte.TabIndex = 3
        '
        'dtpMesAnoDe
        '
        Me.dtpMesAnoDe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMesAnoDe.Location = New System.Drawing.Point(34, 3)
        Me.dtpMesAnoDe.MaximumSize = New System.Drawing.Size(72, 21)
        Me.dtpMesAnoDe.MinimumSize = New System.Drawing.Size(72, 20)
        Me.dtpMesAnoDe.Name = "dtpMesAnoDe"
        Me.dtpMesAnoDe.Size = New System.Drawing.Size(72, 20)
        Me.dtpMesAnoDe.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(112, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "até"
        '
        'btnProcessarDados
        '
        Me.btnProcessarDados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnProcessarDados.Location = New System.Drawing.Point(894, 3)
        Me.btnProcessarDados.Name = "btnProcessarDados"
        Me.btnProcessarDados.Size = New System.Drawing.Size(69, 47)
        Me.btnProcessarDados.TabIndex = 41
        Me.btnProcessarDados.Text = "Processar Dados"
        Me.btnProcessarDados.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnExportarCSV, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnImprimir, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnValidarFaturamento, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 596)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(966, 31)
        Me.TableLayoutPanel1.TabIndex = 42
        '
        'btnExportarCSV
        '
        Me.btnExportarCSV.Enabled = False
        Me.btnExportarCSV.Location = New System.Drawing.Point(745, 3)
        Me.btnExportarCSV.Name = "btnExportarCSV"
        Me.btnExportarCSV.Size = New System.Drawing.Size(106, 25)
        Me.btnExportarCSV.TabIndex = 3
        Me.btnExportarCSV.Text = "Exportar CSV"
        Me.btnExportarCSV.UseVisualStyleBackColor = True
        '
        'btnImprimir
        '
        Me.btnImprimir.Enabled = False
        Me.btnImprimir.Location = New System.Drawing.Point(857, 3)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(106, 25)
        Me.btnImprimir.TabIndex = 0
        Me.btnImprimir.Text = "Imprimir Relatório"
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'btnValidarFaturamento
        '
        Me.btnValidarFaturamento.AutoSize = True
        Me.btnValidarFaturamento.Location = New System.Drawing.Point(628, 3)
        Me.btnValidarFaturamento.Name = "btnValidarFaturamento"
        Me.btnValidarFaturamento.Size = New System.Drawing.Size(111, 25)
        Me.btnValidarFaturamento.TabIndex = 4
        Me.btnValidarFaturamento.Text = "Validar Faturamento"
        Me.btnValidarFaturamento.UseVisualStyleBackColor = True
        '
        'grpParametrosImpressao
        '
        Me.grpParametrosImpressao.Controls.Add(Me.tlpParametrosImpressao)
        Me.grpParametrosImpressao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpParametrosImpressao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.grpParametrosImpressao.Location = New System.Drawing.Point(3, 62)
        Me.grpParametrosImpressao.Name = "grpParametrosImpressao"
        Me.grpParametrosImpressao.Size = New System.Drawing.Size(966, 528)
        Me.grpParametrosImpressao.TabIndex = 43
        Me.grpParametrosImpressao.TabStop = False
        Me.grpParametrosImpressao.Text = "Parametros de Impressão"
        '
        'tlpParametrosImpressao
        '
        Me.tlpParametrosImpressao.ColumnCount = 4
        Me.tlpParametrosImpressao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpParametrosImpressao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpParametrosImpressao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpParametrosImpressao.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpParametrosImpressao.Controls.Add(Me.grpParametroAssociados, 0, 0)
        Me.tlpParametrosImpressao.Controls.Add(Me.grpParametroClasses, 2, 0)
        Me.tlpParametrosImpressao.Controls.Add(Me.grpParametroGrupos, 1, 0)
        Me.tlpParametrosImpressao.Controls.Add(Me.grpParametroMesAno, 0, 0)
        Me.tlpParametrosImpressao.Controls.Add(Me.chkTotClasseGeral, 0, 1)
        Me.tlpParametrosImpressao.Controls.Add(Me.chkTotGeral, 0, 2)
        Me.tlpParametrosImpressao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpParametrosImpressao.Location = New System.Drawing.Point(3, 17)
        Me.tlpParametrosImpressao.Name = "tlpParametrosImpressao"
        Me.tlpParametrosImpressao.RowCount = 3
        Me.tlpParametrosImpressao.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpParametrosImpressao.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpParametrosImpressao.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpParametrosImpressao.Size = New System.Drawing.Size(960, 508)
        Me.tlpParametrosImpressao.TabIndex = 0
        '
        'grpParametroAssociados
        '
        Me.grpParametroAssociados.Controls.Add(Me.lstParametroAssociados)
        Me.grpParametroAssociados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpParametroAssociados.Location = New System.Drawing.Point(243, 3)
        Me.grpParametroAssociados.Name = "grpParametroAssociados"
        Me.grpParametroAssociados.Size = New System.Drawing.Size(234, 456)
        Me.grpParametroAssociados.TabIndex = 4
        Me.grpParametroAssociados.TabStop = False
        Me.grpParametroAssociados.Text = "Associados"
        '
        'lstParametroAssociados
        '
        Me.lstParametroAssociados.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstParametroAssociados.CheckBoxes = True
        Me.lstParametroAssociados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstParametroAssociados.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lstParametroAssociados.FullRowSelect = True
        Me.lstParametroAssociados.GridLines = True
        Me.lstParametroAssociados.HideSelection = False
        Me.lstParametroAssociados.LabelWrap = False
        Me.lstParametroAssociados.Location = New System.Drawing.Point(3, 17)
        Me.lstParametroAssociados.Name = "lstParametroAssociados"
        Me.lstParametroAssociados.Size = New System.Drawing.Size(228, 436)
        Me.lstParametroAssociados.TabIndex = 0
        Me.lstParametroAssociados.TabStop = False
        Me.lstParametroAssociados.UseCompatibleStateImageBehavior = False
        Me.lstParametroAssociados.View = System.Windows.Forms.View.Details
        '
        'grpParametroClasses
        '
        Me.grpParametroClasses.Controls.Add(Me.lstParametroClasses)
        Me.grpParametroClasses.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpParametroClasses.Location = New System.Drawing.Point(723, 3)
        Me.grpParametroClasses.Name = "grpParametroClasses"
        Me.grpParametroClasses.Size = New System.Drawing.Size(234, 456)
        Me.grpParametroClasses.TabIndex = 3
        Me.grpParametroClasses.TabStop = False
        Me.grpParametroClasses.Text = "Subclasses"
        '
        'lstParametroClasses
        '
        Me.lstParametroClasses.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstParametroClasses.CheckBoxes = True
        Me.lstParametroClasses.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstParametroClasses.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lstParametroClasses.FullRowSelect = True
        Me.lstParametroClasses.GridLines = True
        Me.lstParametroClasses.HideSelection = False
        Me.lstParametroClasses.LabelWrap = False
        Me.lstParametroClasses.Location = New System.Drawing.Point(3, 17)
        Me.lstParametroClasses.Name = "lstParametroClasses"
        Me.lstParametroClasses.Size = New System.Drawing.Size(228, 436)
        Me.lstParametroClasses.TabIndex = 0
        Me.lstParametroClasses.TabStop = False
        Me.lstParametroClasses.UseCompatibleStateImageBehavior = False
        Me.lstParametroClasses.View = System.Windows.Forms.View.Details
        '
        'grpParametroGrupos
        '
        Me.grpParametroGrupos.Controls.Add(Me.lstParametroGrupos)
        Me.grpParametroGrupos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpParametroGrupos.Location = New System.Drawing.Point(483, 3)
        Me.grpParametroGrupos.Name = "grpParametroGrupos"
        Me.grpParametroGrupos.Size = New System.Drawing.Size(234, 456)
        Me.grpParametroGrupos.TabIndex = 2
        Me.grpParametroGrupos.TabStop = False
        Me.grpParametroGrupos.Text = "Grupos"
        '
        'lstParametroGrupos
        '
        Me.lstParametroGrupos.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstParametroGrupos.CheckBoxes = True
        Me.lstParametroGrupos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstParametroGrupos.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lstParametroGrupos.FullRowSelect = True
        Me.lstParametroGrupos.GridLines = True
        Me.lstParametroGrupos.HideSelection = False
        Me.lstParametroGrupos.LabelWrap = False
        Me.lstParametroGrupos.Location = New System.Drawing.Point(3, 17)
        Me.lstParametroGrupos.Name = "lstParametroGrupos"
        Me.lstParametroGrupos.Size = New System.Drawing.Size(228, 436)
        Me.lstParametroGrupos.TabIndex = 0
        Me.lstParametroGrupos.TabStop = False
        Me.lstParametroGrupos.UseCompatibleStateImageBehavior = False
        Me.lstParametroGrupos.View = System.Windows.Forms.View.Details
        '
        'grpParametroMesAno
        '
        Me.grpParametroMesAno.Controls.Add(Me.lstParametroMesAno)
        Me.grpParametroMesAno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpParametroMesAno.Location = New System.Drawing.Point(3, 3)
        Me.grpParametroMesAno.Name = "grpParametroMesAno"
        Me.grpParametroMesAno.Size = New System.Drawing.Size(234, 456)
        Me.grpParametroMesAno.TabIndex = 1
        Me.grpParametroMesAno.TabStop = False
        Me.grpParametroMesAno.Text = "Mês/Ano Faturamento"
        '
        'lstParametroMesAno
        '
        Me.lstParametroMesAno.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstParametroMesAno.CheckBoxes = True
        Me.lstParametroMesAno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstParametroMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lstParametroMesAno.FullRowSelect = True
        Me.lstParametroMesAno.GridLines = True
        Me.lstParametroMesAno.HideSelection = False
        Me.lstParametroMesAno.LabelWrap = False
        Me.lstParametroMesAno.Location = New System.Drawing.Point(3, 17)
        Me.lstParametroMesAno.Name = "lstParametroMesAno"
        Me.lstParametroMesAno.Size = New System.Drawing.Size(228, 436)
        Me.lstParametroMesAno.TabIndex = 0
        Me.lstParametroMesAno.TabStop = False
        Me.lstParametroMesAno.UseCompatibleStateImageBehavior = False
        Me.lstParametroMesAno.View = System.Windows.Forms.View.Details
        '
        'chkTotClasseGeral
        '
        Me.chkTotClasseGeral.AutoSize = True
        Me.tlpParametrosImpressao.SetColumnSpan(Me.chkTotClasseGeral, 2)
        Me.chkTotClasseGeral.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chkTotClasseGeral.Location = New System.Drawing.Point(3, 465)
        Me.chkTotClasseGeral.Name = "chkTotClasseGeral"
        Me.chkTotClasseGeral.Size = New System.Drawing.Size(202, 17)
        Me.chkTotClasseGeral.TabIndex = 5
        Me.chkTotClasseGeral.Text = "Imprimir apenas Total Classe + Geral"
        Me.chkTotClasseGeral.UseVisualStyleBackColor = True
        '
        'chkTotGeral
        '
        Me.chkTotGeral.AutoSize = True
        Me.chkTotGeral.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chkTotGeral.Location = New System.Drawing.Point(3, 488)
        Me.chkTotGeral.Name = "chkTotGeral"
        Me.chkTotGeral.Size = New System.Drawing.Size(157, 17)
        Me.chkTotGeral.TabIndex = 6
        Me.chkTotGeral.Text = "Imprimir apenas Total Geral"
        Me.chkTotGeral.UseVisualStyleBackColor = True
        '
        'frmFechamentoFaturamento911
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.RoundRectGroupBox1)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.chkNotTemporary)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1024, 768)
        Me.Name = "frmFechamentoFaturamento911"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório de Fechamento Faturamento 9.11"
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RoundRectGroupBox1.ResumeLayout(False)
        Me.tlpPrincipal.ResumeLayout(False)
        Me.tlpPrincipal.PerformLayout()
        Me.tlpRow1.ResumeLayout(False)
        Me.grpRota.ResumeLayout(False)
        Me.grpRota.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.grpIdentificacaoUnidadeConsumidora.ResumeLayout(False)
        Me.grpIdentificacaoUnidadeConsumidora.PerformLayout()
        Me.tlpIdentificacao.ResumeLayout(False)
        Me.tlpIdentificacao.PerformLayout()
        Me.grpFaturamento.ResumeLayout(False)
        Me.grpFaturamento.PerformLayout()
        Me.grpMesAno.ResumeLayout(False)
        Me.grpMesAno.PerformLayout()
        Me.tlp_MesAno.ResumeLayout(False)
        Me.tlp_MesAno.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.grpParametrosImpressao.ResumeLayout(False)
        Me.tlpParametrosImpressao.ResumeLayout(False)
        Me.tlpParametrosImpressao.PerformLayout()
        Me.grpParametroAssociados.ResumeLayout(False)
        Me.grpParametroClasses.ResumeLayout(False)
        Me.grpParametroGrupos.ResumeLayout(False)
        Me.grpParametroMesAno.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnImprimir As Button
    Friend WithEvents panelHeader As FlowLayoutPanel
    Friend WithEvents pbxHeader As PictureBox
    Friend WithEvents lblHeader As Label
    Friend WithEvents RoundRectGroupBox1 As RoundRectGroupBox
    Friend WithEvents tlpPrincipal As TableLayoutPanel
    Friend WithEvents grpMesAno As GroupBox
    Friend WithEvents tlp_MesAno As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents dtpMesAnoAte As dtpAnoMes
    Friend WithEvents dtpMesAnoDe As dtpAnoMes
    Friend WithEvents Label2 As Label
    Friend WithEvents tlpRow1 As TableLayoutPanel
    Friend WithEvents btnExportarCSV As Button
    Friend WithEvents grpIdentificacaoUnidadeConsumidora As System.Windows.Forms.GroupBox
    Friend WithEvents tlpIdentificacao As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtConta As System.Windows.Forms.TextBox
    Friend WithEvents txtLivro As System.Windows.Forms.TextBox
    Friend WithEvents lblSeparador1 As System.Windows.Forms.Label
    Friend WithEvents lblSeparador2 As System.Windows.Forms.Label
    Friend WithEvents txtZona As System.Windows.Forms.TextBox
    Friend WithEvents grpLimpaIdentificacaoUnidadeConsumidora As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblIdentificacao As Label
    Friend WithEvents chkFiltrarIdentificacaoUnidadeConsumidora As CheckBox
    Friend WithEvents grpFaturamento As GroupBox
    Friend WithEvents chkEmArrecadacao As CheckBox
    Friend WithEvents btnValidarFaturamento As Button
    Friend WithEvents btnProcessarDados As Button
    Friend WithEvents grpParametrosImpressao As GroupBox
    Friend WithEvents tlpParametrosImpressao As TableLayoutPanel
    Friend WithEvents grpParametroAssociados As GroupBox
    Friend WithEvents grpParametroClasses As GroupBox
    Friend WithEvents grpParametroGrupos As GroupBox
    Friend WithEvents grpParametroMesAno As GroupBox
    Public WithEvents lstParametroMesAno As ListView
    Public WithEvents lstParametroAssociados As ListView
    Public WithEvents lstParametroClasses As ListView
    Public WithEvents lstParametroGrupos As ListView
    Friend WithEvents chkNotTemporary As CheckBox
    Friend WithEvents chkTotClasseGeral As CheckBox
    Friend WithEvents chkTotGeral As CheckBox
    Friend WithEvents grpRota As GroupBox
    Friend WithEvents chkRota As CheckBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents txtRota As TextBox
    Friend WithEvents lblRota As Label
End Class
