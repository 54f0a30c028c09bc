<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnviarRotasAPP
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnviarRotasAPP))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.RoundRectGroupBox1 = New dalmera.UI.Desktop.RoundRectGroupBox()
        Me.tlpPrincipal = New System.Windows.Forms.TableLayoutPanel()
        Me.grpRotas = New System.Windows.Forms.GroupBox()
        Me.dgvRotas = New System.Windows.Forms.DataGridView()
        Me.tlpRow1 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpDadosFaturamento = New System.Windows.Forms.GroupBox()
        Me.chkFaturamentoMobile = New System.Windows.Forms.CheckBox()
        Me.tlpDatasFaturamento = New System.Windows.Forms.TableLayoutPanel()
        Me.lblDataEmissao = New System.Windows.Forms.Label()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.dtpMesAno = New dalmera.UI.Desktop.dtpAnoMes()
        Me.txtDataProximaLeitura = New System.Windows.Forms.TextBox()
        Me.lblDataProximaLeitura = New System.Windows.Forms.Label()
        Me.txtDataApresentacao = New System.Windows.Forms.TextBox()
        Me.lblDataApresentacao = New System.Windows.Forms.Label()
        Me.txtDataEmissao = New System.Windows.Forms.TextBox()
        Me.chkGerarPix = New System.Windows.Forms.CheckBox()
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.btnEnviarSelecionadas = New System.Windows.Forms.Button()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RoundRectGroupBox1.SuspendLayout()
        Me.tlpPrincipal.SuspendLayout()
        Me.grpRotas.SuspendLayout()
        CType(Me.dgvRotas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpRow1.SuspendLayout()
        Me.grpDadosFaturamento.SuspendLayout()
        Me.tlpDatasFaturamento.SuspendLayout()
        Me.pnlButton.SuspendLayout()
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
        Me.panelHeader.TabIndex = 36
        '
        'pbxHeader
        '
        Me.pbxHeader.BackColor = System.Drawing.Color.Transparent
        Me.pbxHeader.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.enviar_rota_fundo_transp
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
        Me.lblHeader.Size = New System.Drawing.Size(232, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Enviar Rotas para APP"
        '
        'RoundRectGroupBox1
        '
        Me.RoundRectGroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RoundRectGroupBox1.Controls.Add(Me.tlpPrincipal)
        Me.RoundRectGroupBox1.Location = New System.Drawing.Point(12, 63)
        Me.RoundRectGroupBox1.Name = "RoundRectGroupBox1"
        Me.RoundRectGroupBox1.Size = New System.Drawing.Size(760, 486)
        Me.RoundRectGroupBox1.TabIndex = 37
        Me.RoundRectGroupBox1.TabStop = False
        Me.RoundRectGroupBox1.Text = "RoundRectGroupBox1"
        '
        'tlpPrincipal
        '
        Me.tlpPrincipal.ColumnCount = 1
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.Controls.Add(Me.grpRotas, 0, 1)
        Me.tlpPrincipal.Controls.Add(Me.tlpRow1, 0, 0)
        Me.tlpPrincipal.Controls.Add(Me.pnlButton, 0, 2)
        Me.tlpPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrincipal.Location = New System.Drawing.Point(3, 16)
        Me.tlpPrincipal.Name = "tlpPrincipal"
        Me.tlpPrincipal.RowCount = 3
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.Size = New System.Drawing.Size(754, 467)
        Me.tlpPrincipal.TabIndex = 0
        '
        'grpRotas
        '
        Me.grpRotas.Controls.Add(Me.dgvRotas)
        Me.grpRotas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpRotas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRotas.Location = New System.Drawing.Point(3, 87)
        Me.grpRotas.Name = "grpRotas"
        Me.grpRotas.Size = New System.Drawing.Size(748, 370)
        Me.grpRotas.TabIndex = 0
        Me.grpRotas.TabStop = False
        Me.grpRotas.Text = "Rotas"
        '
        'dgvRotas
        '
        Me.dgvRotas.AllowUserToAddRows = False
        Me.dgvRotas.AllowUserToDeleteRows = False
        Me.dgvRotas.AllowUserToResizeRows = False
        Me.dgvRotas.BackgroundColor = System.Drawing.Color.White
        Me.dgvRotas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvRotas.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvRotas.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvRotas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvRotas.ColumnHeadersHeight = 50
        Me.dgvRotas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(247, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvRotas.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvRotas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvRotas.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvRotas.EnableHeadersVisualStyles = False
        Me.dgvRotas.GridColor = System.Drawing.Color.Black
        Me.dgvRotas.Location = New System.Drawing.Point(3, 17)
        Me.dgvRotas.MultiSelect = False
        Me.dgvRotas.Name = "dgvRotas"
        Me.dgvRotas.ReadOnly = True
        Me.dgvRotas.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(219, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(247, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvRotas.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvRotas.RowHeadersVisible = False
        Me.dgvRotas.RowHeadersWidth = 50
        Me.dgvRotas.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvRotas.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.dgvRotas.RowTemplate.Height = 50
        Me.dgvRotas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRotas.Size = New System.Drawing.Size(742, 350)
        Me.dgvRotas.TabIndex = 1
        '
        'tlpRow1
        '
        Me.tlpRow1.ColumnCount = 1
        Me.tlpRow1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRow1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRow1.Controls.Add(Me.grpDadosFaturamento, 0, 0)
        Me.tlpRow1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRow1.Location = New System.Drawing.Point(3, 3)
        Me.tlpRow1.Name = "tlpRow1"
        Me.tlpRow1.RowCount = 1
        Me.tlpRow1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpRow1.Size = New System.Drawing.Size(748, 78)
        Me.tlpRow1.TabIndex = 2
        '
        'grpDadosFaturamento
        '
        Me.grpDadosFaturamento.Controls.Add(Me.chkFaturamentoMobile)
        Me.grpDadosFaturamento.Controls.Add(Me.tlpDatasFaturamento)
        Me.grpDadosFaturamento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpDadosFaturamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDadosFaturamento.Location = New System.Drawing.Point(3, 3)
        Me.grpDadosFaturamento.Name = "grpDadosFaturamento"
        Me.grpDadosFaturamento.Size = New System.Drawing.Size(742, 72)
        Me.grpDadosFaturamento.TabIndex = 1
        Me.grpDadosFaturamento.TabStop = False
        Me.grpDadosFaturamento.Text = "Dados do Faturamento"
        '
        'chkFaturamentoMobile
        '
        Me.chkFaturamentoMobile.AutoSize = True
        Me.chkFaturamentoMobile.Location = New System.Drawing.Point(6, -1)
        Me.chkFaturamentoMobile.Name = "chkFaturamentoMobile"
        Me.chkFaturamentoMobile.Size = New System.Drawing.Size(137, 17)
        Me.chkFaturamentoMobile.TabIndex = 0
        Me.chkFaturamentoMobile.Text = "Faturamento Mobile"
        Me.chkFaturamentoMobile.UseVisualStyleBackColor = True
        '
        'tlpDatasFaturamento
        '
        Me.tlpDatasFaturamento.ColumnCount = 6
        Me.tlpDatasFaturamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDatasFaturamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpDatasFaturamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDatasFaturamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpDatasFaturamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDatasFaturamento.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpDatasFaturamento.Controls.Add(Me.lblDataEmissao, 0, 2)
        Me.tlpDatasFaturamento.Controls.Add(Me.lblMesAno, 0, 0)
        Me.tlpDatasFaturamento.Controls.Add(Me.dtpMesAno, 1, 0)
        Me.tlpDatasFaturamento.Controls.Add(Me.txtDataProximaLeitura, 5, 2)
        Me.tlpDatasFaturamento.Controls.Add(Me.lblDataProximaLeitura, 4, 2)
        Me.tlpDatasFaturamento.Controls.Add(Me.txtDataApresentacao, 3, 2)
        Me.tlpDatasFaturamento.Controls.Add(Me.lblDataApresentacao, 2, 2)
        Me.tlpDatasFaturamento.Controls.Add(Me.txtDataEmissao, 1, 2)
        Me.tlpDatasFaturamento.Controls.Add(Me.chkGerarPix, 3, 0)
        Me.tlpDatasFaturamento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDatasFaturamento.Enabled = False
        Me.tlpDatasFaturamento.Location = New System.Drawing.Point(3, 16)
        Me.tlpDatasFaturamento.Name = "tlpDatasFaturamento"
        Me.tlpDatasFaturamento.RowCount = 3
        Me.tlpDatasFaturamento.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDatasFaturamento.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDatasFaturamento.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDatasFaturamento.Size = New System.Drawing.Size(736, 53)
        Me.tlpDatasFaturamento.TabIndex = 35
        '
        'lblDataEmissao
        '
        Me.lblDataEmissao.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDataEmissao.AutoSize = True
        Me.lblDataEmissao.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataEmissao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataEmissao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataEmissao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataEmissao.Location = New System.Drawing.Point(7, 33)
        Me.lblDataEmissao.Name = "lblDataEmissao"
        Me.lblDataEmissao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataEmissao.Size = New System.Drawing.Size(49, 13)
        Me.lblDataEmissao.TabIndex = 3
        Me.lblDataEmissao.Text = "Emissão:"
        '
        'lblMesAno
        '
        Me.lblMesAno.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblMesAno.AutoSize = True
        Me.lblMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesAno.Location = New System.Drawing.Point(3, 7)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.Size = New System.Drawing.Size(53, 13)
        Me.lblMesAno.TabIndex = 1
        Me.lblMesAno.Text = "Mês/Ano:"
        '
        'dtpMesAno
        '
        Me.dtpMesAno.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.dtpMesAno.Enabled = False
        Me.dtpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMesAno.Location = New System.Drawing.Point(61, 3)
        Me.dtpMesAno.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.dtpMesAno.MaximumSize = New System.Drawing.Size(72, 21)
        Me.dtpMesAno.MinimumSize = New System.Drawing.Size(72, 20)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(72, 21)
        Me.dtpMesAno.TabIndex = 1
        '
        'txtDataProximaLeitura
        '
        Me.txtDataProximaLeitura.AcceptsReturn = True
        Me.txtDataProximaLeitura.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataProximaLeitura.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataProximaLeitura.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDataProximaLeitura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataProximaLeitura.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataProximaLeitura.Location = New System.Drawing.Point(560, 30)
        Me.txtDataProximaLeitura.MaxLength = 0
        Me.txtDataProximaLeitura.Name = "txtDataProximaLeitura"
        Me.txtDataProximaLeitura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataProximaLeitura.Size = New System.Drawing.Size(173, 21)
        Me.txtDataProximaLeitura.TabIndex = 8
        Me.txtDataProximaLeitura.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDataProximaLeitura
        '
        Me.lblDataProximaLeitura.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDataProximaLeitura.AutoSize = True
        Me.lblDataProximaLeitura.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataProximaLeitura.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataProximaLeitura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataProximaLeitura.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataProximaLeitura.Location = New System.Drawing.Point(481, 33)
        Me.lblDataProximaLeitura.Name = "lblDataProximaLeitura"
        Me.lblDataProximaLeitura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataProximaLeitura.Size = New System.Drawing.Size(73, 13)
        Me.lblDataProximaLeitura.TabIndex = 7
        Me.lblDataProximaLeitura.Text = "Próx. Leitura:"
        '
        'txtDataApresentacao
        '
        Me.txtDataApresentacao.AcceptsReturn = True
        Me.txtDataApresentacao.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataApresentacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataApresentacao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDataApresentacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataApresentacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataApresentacao.Location = New System.Drawing.Point(304, 30)
        Me.txtDataApresentacao.MaxLength = 0
        Me.txtDataApresentacao.Name = "txtDataApresentacao"
        Me.txtDataApresentacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataApresentacao.Size = New System.Drawing.Size(171, 21)
        Me.txtDataApresentacao.TabIndex = 6
        Me.txtDataApresentacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDataApresentacao
        '
        Me.lblDataApresentacao.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDataApresentacao.AutoSize = True
        Me.lblDataApresentacao.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataApresentacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataApresentacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataApresentacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataApresentacao.Location = New System.Drawing.Point(239, 33)
        Me.lblDataApresentacao.Name = "lblDataApresentacao"
        Me.lblDataApresentacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataApresentacao.Size = New System.Drawing.Size(59, 13)
        Me.lblDataApresentacao.TabIndex = 5
        Me.lblDataApresentacao.Text = "Apresent.:"
        '
        'txtDataEmissao
        '
        Me.txtDataEmissao.AcceptsReturn = True
        Me.txtDataEmissao.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataEmissao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataEmissao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDataEmissao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataEmissao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataEmissao.Location = New System.Drawing.Point(62, 30)
        Me.txtDataEmissao.MaxLength = 0
        Me.txtDataEmissao.Name = "txtDataEmissao"
        Me.txtDataEmissao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataEmissao.Size = New System.Drawing.Size(171, 21)
        Me.txtDataEmissao.TabIndex = 4
        Me.txtDataEmissao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkGerarPix
        '
        Me.chkGerarPix.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkGerarPix.AutoSize = True
        Me.tlpDatasFaturamento.SetColumnSpan(Me.chkGerarPix, 3)
        Me.chkGerarPix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGerarPix.Location = New System.Drawing.Point(530, 5)
        Me.chkGerarPix.Name = "chkGerarPix"
        Me.chkGerarPix.Size = New System.Drawing.Size(203, 17)
        Me.chkGerarPix.TabIndex = 9
        Me.chkGerarPix.Text = "Gerar PIX para as Faturas Calculadas"
        Me.chkGerarPix.UseVisualStyleBackColor = True
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.btnEnviarSelecionadas)
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlButton.Location = New System.Drawing.Point(3, 463)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(748, 1)
        Me.pnlButton.TabIndex = 3
        '
        'btnEnviarSelecionadas
        '
        Me.btnEnviarSelecionadas.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnEnviarSelecionadas.Enabled = False
        Me.btnEnviarSelecionadas.Location = New System.Drawing.Point(610, 0)
        Me.btnEnviarSelecionadas.Name = "btnEnviarSelecionadas"
        Me.btnEnviarSelecionadas.Size = New System.Drawing.Size(138, 1)
        Me.btnEnviarSelecionadas.TabIndex = 0
        Me.btnEnviarSelecionadas.Text = "Enviar Selecionadas"
        Me.btnEnviarSelecionadas.UseVisualStyleBackColor = True
        Me.btnEnviarSelecionadas.Visible = False
        '
        'frmEnviarRotasAPP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.RoundRectGroupBox1)
        Me.Controls.Add(Me.panelHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(800, 1600)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmEnviarRotasAPP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enviar Rotas para APP"
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RoundRectGroupBox1.ResumeLayout(False)
        Me.tlpPrincipal.ResumeLayout(False)
        Me.grpRotas.ResumeLayout(False)
        CType(Me.dgvRotas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpRow1.ResumeLayout(False)
        Me.grpDadosFaturamento.ResumeLayout(False)
        Me.grpDadosFaturamento.PerformLayout()
        Me.tlpDatasFaturamento.ResumeLayout(False)
        Me.tlpDatasFaturamento.PerformLayout()
        Me.pnlButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RoundRectGroupBox1 As dalmera.UI.Desktop.RoundRectGroupBox
    Friend WithEvents panelHeader As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pbxHeader As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents tlpPrincipal As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpRotas As System.Windows.Forms.GroupBox
    Friend WithEvents lblMesAno As System.Windows.Forms.Label
    Friend WithEvents tlpRow1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dtpMesAno As dalmera.UI.Desktop.dtpAnoMes
    Friend WithEvents dgvRotas As System.Windows.Forms.DataGridView
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents btnEnviarSelecionadas As System.Windows.Forms.Button
    Friend WithEvents grpDadosFaturamento As System.Windows.Forms.GroupBox
    Friend WithEvents tlpDatasFaturamento As System.Windows.Forms.TableLayoutPanel
    Public WithEvents txtDataProximaLeitura As System.Windows.Forms.TextBox
    Public WithEvents lblDataApresentacao As System.Windows.Forms.Label
    Public WithEvents txtDataApresentacao As System.Windows.Forms.TextBox
    Friend WithEvents chkFaturamentoMobile As System.Windows.Forms.CheckBox
    Public WithEvents lblDataProximaLeitura As System.Windows.Forms.Label
    Friend WithEvents chkGerarPix As System.Windows.Forms.CheckBox
    Public WithEvents lblDataEmissao As System.Windows.Forms.Label
    Public WithEvents txtDataEmissao As System.Windows.Forms.TextBox
End Class
