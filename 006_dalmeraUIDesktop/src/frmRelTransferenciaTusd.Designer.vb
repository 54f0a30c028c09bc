<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelTransferenciaTusd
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelTransferenciaTusd))
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.grpPrincipal = New dalmera.UI.Desktop.RoundRectGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.dgvDados = New System.Windows.Forms.DataGridView()
        Me.tlpRow1 = New System.Windows.Forms.TableLayoutPanel()
        Me.grpIdentificacaoUnidadeConsumidora = New System.Windows.Forms.GroupBox()
        Me.rdbNaoAssociados = New System.Windows.Forms.RadioButton()
        Me.rdbAssociados = New System.Windows.Forms.RadioButton()
        Me.rdbTodos = New System.Windows.Forms.RadioButton()
        Me.grpMesAno = New System.Windows.Forms.GroupBox()
        Me.tlp_MesAno = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpMesAnoDe = New dalmera.UI.Desktop.dtpAnoMes()
        Me.btnProcessarDados = New System.Windows.Forms.Button()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblValorTotalkWh = New System.Windows.Forms.Label()
        Me.lblTotalkWh = New System.Windows.Forms.Label()
        Me.lblPIS = New System.Windows.Forms.Label()
        Me.lblCOFINS = New System.Windows.Forms.Label()
        Me.lblValorICMS = New System.Windows.Forms.Label()
        Me.lblValorPIS = New System.Windows.Forms.Label()
        Me.lblValorCOFINS = New System.Windows.Forms.Label()
        Me.lblICMS = New System.Windows.Forms.Label()
        Me.lblConsumo = New System.Windows.Forms.Label()
        Me.lblValorConsumo = New System.Windows.Forms.Label()
        Me.lblDemanda = New System.Windows.Forms.Label()
        Me.lblValorDemanda = New System.Windows.Forms.Label()
        Me.lblReativo = New System.Windows.Forms.Label()
        Me.lblValorReativo = New System.Windows.Forms.Label()
        Me.lblMediaTusd = New System.Windows.Forms.Label()
        Me.lblMediaTe = New System.Windows.Forms.Label()
        Me.lblValorMediaTusd = New System.Windows.Forms.Label()
        Me.lblValorMediaTe = New System.Windows.Forms.Label()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrincipal.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgvDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlpRow1.SuspendLayout()
        Me.grpIdentificacaoUnidadeConsumidora.SuspendLayout()
        Me.grpMesAno.SuspendLayout()
        Me.tlp_MesAno.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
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
        Me.panelHeader.TabIndex = 35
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
        Me.lblHeader.Size = New System.Drawing.Size(291, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Relatório Transferência Tusd"
        '
        'grpPrincipal
        '
        Me.grpPrincipal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPrincipal.Controls.Add(Me.TableLayoutPanel1)
        Me.grpPrincipal.Location = New System.Drawing.Point(12, 63)
        Me.grpPrincipal.Name = "grpPrincipal"
        Me.grpPrincipal.Size = New System.Drawing.Size(760, 486)
        Me.grpPrincipal.TabIndex = 36
        Me.grpPrincipal.TabStop = False
        Me.grpPrincipal.Text = "RoundRectGroupBox1"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.dgvDados, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tlpRow1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 66.66666!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(754, 467)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'dgvDados
        '
        Me.dgvDados.AllowUserToAddRows = False
        Me.dgvDados.AllowUserToDeleteRows = False
        Me.dgvDados.AllowUserToResizeRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvDados.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.dgvDados.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvDados.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvDados.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvDados.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgvDados.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvDados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDados.GridColor = System.Drawing.SystemColors.ScrollBar
        Me.dgvDados.Location = New System.Drawing.Point(0, 59)
        Me.dgvDados.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvDados.MultiSelect = False
        Me.dgvDados.Name = "dgvDados"
        Me.dgvDados.ReadOnly = True
        Me.dgvDados.RowHeadersVisible = False
        Me.dgvDados.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.dgvDados.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvDados.RowTemplate.Height = 18
        Me.dgvDados.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvDados.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvDados.Size = New System.Drawing.Size(754, 272)
        Me.dgvDados.TabIndex = 37
        '
        'tlpRow1
        '
        Me.tlpRow1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpRow1.AutoSize = True
        Me.tlpRow1.ColumnCount = 4
        Me.tlpRow1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRow1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpRow1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRow1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpRow1.Controls.Add(Me.grpIdentificacaoUnidadeConsumidora, 1, 0)
        Me.tlpRow1.Controls.Add(Me.grpMesAno, 0, 0)
        Me.tlpRow1.Controls.Add(Me.btnProcessarDados, 2, 0)
        Me.tlpRow1.Controls.Add(Me.btnImprimir, 3, 0)
        Me.tlpRow1.Location = New System.Drawing.Point(3, 3)
        Me.tlpRow1.Name = "tlpRow1"
        Me.tlpRow1.RowCount = 1
        Me.tlpRow1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpRow1.Size = New System.Drawing.Size(748, 53)
        Me.tlpRow1.TabIndex = 39
        '
        'grpIdentificacaoUnidadeConsumidora
        '
        Me.grpIdentificacaoUnidadeConsumidora.Controls.Add(Me.rdbNaoAssociados)
        Me.grpIdentificacaoUnidadeConsumidora.Controls.Add(Me.rdbAssociados)
        Me.grpIdentificacaoUnidadeConsumidora.Controls.Add(Me.rdbTodos)
        Me.grpIdentificacaoUnidadeConsumidora.Enabled = False
        Me.grpIdentificacaoUnidadeConsumidora.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpIdentificacaoUnidadeConsumidora.Location = New System.Drawing.Point(129, 3)
        Me.grpIdentificacaoUnidadeConsumidora.MaximumSize = New System.Drawing.Size(0, 47)
        Me.grpIdentificacaoUnidadeConsumidora.MinimumSize = New System.Drawing.Size(260, 47)
        Me.grpIdentificacaoUnidadeConsumidora.Name = "grpIdentificacaoUnidadeConsumidora"
        Me.grpIdentificacaoUnidadeConsumidora.Size = New System.Drawing.Size(260, 47)
        Me.grpIdentificacaoUnidadeConsumidora.TabIndex = 40
        Me.grpIdentificacaoUnidadeConsumidora.TabStop = False
        Me.grpIdentificacaoUnidadeConsumidora.Text = "Consumidores"
        '
        'rdbNaoAssociados
        '
        Me.rdbNaoAssociados.AutoSize = True
        Me.rdbNaoAssociados.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.rdbNaoAssociados.Location = New System.Drawing.Point(150, 20)
        Me.rdbNaoAssociados.Name = "rdbNaoAssociados"
        Me.rdbNaoAssociados.Size = New System.Drawing.Size(100, 17)
        Me.rdbNaoAssociados.TabIndex = 2
        Me.rdbNaoAssociados.Text = "Não Associados"
        Me.rdbNaoAssociados.UseVisualStyleBackColor = True
        '
        'rdbAssociados
        '
        Me.rdbAssociados.AutoSize = True
        Me.rdbAssociados.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.rdbAssociados.Location = New System.Drawing.Point(66, 20)
        Me.rdbAssociados.Name = "rdbAssociados"
        Me.rdbAssociados.Size = New System.Drawing.Size(78, 17)
        Me.rdbAssociados.TabIndex = 1
        Me.rdbAssociados.Text = "Associados"
        Me.rdbAssociados.UseVisualStyleBackColor = True
        '
        'rdbTodos
        '
        Me.rdbTodos.AutoSize = True
        Me.rdbTodos.Checked = True
        Me.rdbTodos.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.rdbTodos.Location = New System.Drawing.Point(6, 20)
        Me.rdbTodos.Name = "rdbTodos"
        Me.rdbTodos.Size = New System.Drawing.Size(54, 17)
        Me.rdbTodos.TabIndex = 0
        Me.rdbTodos.TabStop = True
        Me.rdbTodos.Text = "Todos"
        Me.rdbTodos.UseVisualStyleBackColor = True
        '
        'grpMesAno
        '
        Me.grpMesAno.Controls.Add(Me.tlp_MesAno)
        Me.grpMesAno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMesAno.Location = New System.Drawing.Point(3, 3)
        Me.grpMesAno.MaximumSize = New System.Drawing.Size(120, 44)
        Me.grpMesAno.MinimumSize = New System.Drawing.Size(120, 44)
        Me.grpMesAno.Name = "grpMesAno"
        Me.grpMesAno.Size = New System.Drawing.Size(120, 44)
        Me.grpMesAno.TabIndex = 1
        Me.grpMesAno.TabStop = False
        Me.grpMesAno.Text = "Mês/Ano:"
        '
        'tlp_MesAno
        '
        Me.tlp_MesAno.AutoSize = True
        Me.tlp_MesAno.ColumnCount = 2
        Me.tlp_MesAno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_MesAno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlp_MesAno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_MesAno.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp_MesAno.Controls.Add(Me.Label1, 0, 0)
        Me.tlp_MesAno.Controls.Add(Me.dtpMesAnoDe, 1, 0)
        Me.tlp_MesAno.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp_MesAno.Location = New System.Drawing.Point(3, 17)
        Me.tlp_MesAno.Name = "tlp_MesAno"
        Me.tlp_MesAno.RowCount = 1
        Me.tlp_MesAno.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlp_MesAno.Size = New System.Drawing.Size(114, 24)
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
        'btnProcessarDados
        '
        Me.btnProcessarDados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnProcessarDados.Location = New System.Drawing.Point(395, 3)
        Me.btnProcessarDados.Name = "btnProcessarDados"
        Me.btnProcessarDados.Size = New System.Drawing.Size(172, 47)
        Me.btnProcessarDados.TabIndex = 41
        Me.btnProcessarDados.Text = "Processar Dados"
        Me.btnProcessarDados.UseVisualStyleBackColor = True
        '
        'btnImprimir
        '
        Me.btnImprimir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnImprimir.Location = New System.Drawing.Point(573, 3)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(172, 47)
        Me.btnImprimir.TabIndex = 42
        Me.btnImprimir.Text = "Imprimir"
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 9
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblValorTotalkWh, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblTotalkWh, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblPIS, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCOFINS, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblValorICMS, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblValorPIS, 5, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblValorCOFINS, 5, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblICMS, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblConsumo, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblValorConsumo, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblDemanda, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblValorDemanda, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblReativo, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblValorReativo, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMediaTusd, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMediaTe, 6, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblValorMediaTusd, 7, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblValorMediaTe, 7, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 334)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(748, 130)
        Me.TableLayoutPanel2.TabIndex = 41
        '
        'lblValorTotalkWh
        '
        Me.lblValorTotalkWh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorTotalkWh.AutoSize = True
        Me.lblValorTotalkWh.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblValorTotalkWh.Location = New System.Drawing.Point(76, 3)
        Me.lblValorTotalkWh.Name = "lblValorTotalkWh"
        Me.lblValorTotalkWh.Size = New System.Drawing.Size(29, 13)
        Me.lblValorTotalkWh.TabIndex = 3
        Me.lblValorTotalkWh.Text = "0,00"
        '
        'lblTotalkWh
        '
        Me.lblTotalkWh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTotalkWh.AutoSize = True
        Me.lblTotalkWh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTotalkWh.Location = New System.Drawing.Point(3, 3)
        Me.lblTotalkWh.Name = "lblTotalkWh"
        Me.lblTotalkWh.Size = New System.Drawing.Size(67, 13)
        Me.lblTotalkWh.TabIndex = 0
        Me.lblTotalkWh.Text = "Total kWh:"
        '
        'lblPIS
        '
        Me.lblPIS.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPIS.AutoSize = True
        Me.lblPIS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPIS.Location = New System.Drawing.Point(237, 23)
        Me.lblPIS.Name = "lblPIS"
        Me.lblPIS.Size = New System.Drawing.Size(29, 13)
        Me.lblPIS.TabIndex = 13
        Me.lblPIS.Text = "PIS:"
        '
        'lblCOFINS
        '
        Me.lblCOFINS.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCOFINS.AutoSize = True
        Me.lblCOFINS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCOFINS.Location = New System.Drawing.Point(216, 43)
        Me.lblCOFINS.Name = "lblCOFINS"
        Me.lblCOFINS.Size = New System.Drawing.Size(50, 13)
        Me.lblCOFINS.TabIndex = 14
        Me.lblCOFINS.Text = "COFINS:"
        '
        'lblValorICMS
        '
        Me.lblValorICMS.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorICMS.AutoSize = True
        Me.lblValorICMS.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblValorICMS.Location = New System.Drawing.Point(272, 3)
        Me.lblValorICMS.Name = "lblValorICMS"
        Me.lblValorICMS.Size = New System.Drawing.Size(29, 13)
        Me.lblValorICMS.TabIndex = 15
        Me.lblValorICMS.Text = "0,00"
        '
        'lblValorPIS
        '
        Me.lblValorPIS.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorPIS.AutoSize = True
        Me.lblValorPIS.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblValorPIS.Location = New System.Drawing.Point(272, 23)
        Me.lblValorPIS.Name = "lblValorPIS"
        Me.lblValorPIS.Size = New System.Drawing.Size(29, 13)
        Me.lblValorPIS.TabIndex = 16
        Me.lblValorPIS.Text = "0,00"
        '
        'lblValorCOFINS
        '
        Me.lblValorCOFINS.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorCOFINS.AutoSize = True
        Me.lblValorCOFINS.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblValorCOFINS.Location = New System.Drawing.Point(272, 43)
        Me.lblValorCOFINS.Name = "lblValorCOFINS"
        Me.lblValorCOFINS.Size = New System.Drawing.Size(29, 13)
        Me.lblValorCOFINS.TabIndex = 17
        Me.lblValorCOFINS.Text = "0,00"
        '
        'lblICMS
        '
        Me.lblICMS.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblICMS.AutoSize = True
        Me.lblICMS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblICMS.Location = New System.Drawing.Point(227, 3)
        Me.lblICMS.Name = "lblICMS"
        Me.lblICMS.Size = New System.Drawing.Size(39, 13)
        Me.lblICMS.TabIndex = 12
        Me.lblICMS.Text = "ICMS:"
        '
        'lblConsumo
        '
        Me.lblConsumo.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsumo.AutoSize = True
        Me.lblConsumo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblConsumo.Location = New System.Drawing.Point(3, 23)
        Me.lblConsumo.Name = "lblConsumo"
        Me.lblConsumo.Size = New System.Drawing.Size(67, 13)
        Me.lblConsumo.TabIndex = 6
        Me.lblConsumo.Text = "Valor kWh:"
        '
        'lblValorConsumo
        '
        Me.lblValorConsumo.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorConsumo.AutoSize = True
        Me.lblValorConsumo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblValorConsumo.Location = New System.Drawing.Point(76, 23)
        Me.lblValorConsumo.Name = "lblValorConsumo"
        Me.lblValorConsumo.Size = New System.Drawing.Size(29, 13)
        Me.lblValorConsumo.TabIndex = 9
        Me.lblValorConsumo.Text = "0,00"
        '
        'lblDemanda
        '
        Me.lblDemanda.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDemanda.AutoSize = True
        Me.lblDemanda.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDemanda.Location = New System.Drawing.Point(111, 3)
        Me.lblDemanda.Name = "lblDemanda"
        Me.lblDemanda.Size = New System.Drawing.Size(64, 13)
        Me.lblDemanda.TabIndex = 7
        Me.lblDemanda.Text = "Demanda:"
        '
        'lblValorDemanda
        '
        Me.lblValorDemanda.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorDemanda.AutoSize = True
        Me.lblValorDemanda.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblValorDemanda.Location = New System.Drawing.Point(181, 3)
        Me.lblValorDemanda.Name = "lblValorDemanda"
        Me.lblValorDemanda.Size = New System.Drawing.Size(29, 13)
        Me.lblValorDemanda.TabIndex = 10
        Me.lblValorDemanda.Text = "0,00"
        '
        'lblReativo
        '
        Me.lblReativo.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblReativo.AutoSize = True
        Me.lblReativo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblReativo.Location = New System.Drawing.Point(124, 23)
        Me.lblReativo.Name = "lblReativo"
        Me.lblReativo.Size = New System.Drawing.Size(51, 13)
        Me.lblReativo.TabIndex = 8
        Me.lblReativo.Text = "Reativo"
        '
        'lblValorReativo
        '
        Me.lblValorReativo.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorReativo.AutoSize = True
        Me.lblValorReativo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblValorReativo.Location = New System.Drawing.Point(181, 23)
        Me.lblValorReativo.Name = "lblValorReativo"
        Me.lblValorReativo.Size = New System.Drawing.Size(29, 13)
        Me.lblValorReativo.TabIndex = 11
        Me.lblValorReativo.Text = "0,00"
        '
        'lblMediaTusd
        '
        Me.lblMediaTusd.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblMediaTusd.AutoSize = True
        Me.lblMediaTusd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMediaTusd.Location = New System.Drawing.Point(307, 3)
        Me.lblMediaTusd.Name = "lblMediaTusd"
        Me.lblMediaTusd.Size = New System.Drawing.Size(74, 13)
        Me.lblMediaTusd.TabIndex = 18
        Me.lblMediaTusd.Text = "Média Tusd:"
        '
        'lblMediaTe
        '
        Me.lblMediaTe.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblMediaTe.AutoSize = True
        Me.lblMediaTe.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMediaTe.Location = New System.Drawing.Point(320, 23)
        Me.lblMediaTe.Name = "lblMediaTe"
        Me.lblMediaTe.Size = New System.Drawing.Size(61, 13)
        Me.lblMediaTe.TabIndex = 19
        Me.lblMediaTe.Text = "Média Te:"
        '
        'lblValorMediaTusd
        '
        Me.lblValorMediaTusd.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorMediaTusd.AutoSize = True
        Me.lblValorMediaTusd.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblValorMediaTusd.Location = New System.Drawing.Point(387, 3)
        Me.lblValorMediaTusd.Name = "lblValorMediaTusd"
        Me.lblValorMediaTusd.Size = New System.Drawing.Size(29, 13)
        Me.lblValorMediaTusd.TabIndex = 20
        Me.lblValorMediaTusd.Text = "0,00"
        '
        'lblValorMediaTe
        '
        Me.lblValorMediaTe.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorMediaTe.AutoSize = True
        Me.lblValorMediaTe.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblValorMediaTe.Location = New System.Drawing.Point(387, 23)
        Me.lblValorMediaTe.Name = "lblValorMediaTe"
        Me.lblValorMediaTe.Size = New System.Drawing.Size(29, 13)
        Me.lblValorMediaTe.TabIndex = 21
        Me.lblValorMediaTe.Text = "0,00"
        '
        'frmRelTransferenciaTusd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.grpPrincipal)
        Me.Controls.Add(Me.panelHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRelTransferenciaTusd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório Transferência Tusd"
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrincipal.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.dgvDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpRow1.ResumeLayout(False)
        Me.grpIdentificacaoUnidadeConsumidora.ResumeLayout(False)
        Me.grpIdentificacaoUnidadeConsumidora.PerformLayout()
        Me.grpMesAno.ResumeLayout(False)
        Me.grpMesAno.PerformLayout()
        Me.tlp_MesAno.ResumeLayout(False)
        Me.tlp_MesAno.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelHeader As FlowLayoutPanel
    Friend WithEvents pbxHeader As PictureBox
    Friend WithEvents lblHeader As Label
    Friend WithEvents grpPrincipal As RoundRectGroupBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents tlpRow1 As TableLayoutPanel
    Friend WithEvents grpIdentificacaoUnidadeConsumidora As GroupBox
    Friend WithEvents rdbNaoAssociados As RadioButton
    Friend WithEvents rdbAssociados As RadioButton
    Friend WithEvents rdbTodos As RadioButton
    Friend WithEvents grpMesAno As GroupBox
    Friend WithEvents tlp_MesAno As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents dtpMesAnoDe As dtpAnoMes
    Friend WithEvents btnProcessarDados As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents lblTotalkWh As Label
    Friend WithEvents lblValorTotalkWh As Label
    Friend WithEvents lblConsumo As Label
    Friend WithEvents lblDemanda As Label
    Friend WithEvents lblReativo As Label
    Friend WithEvents lblValorConsumo As Label
    Friend WithEvents lblValorDemanda As Label
    Friend WithEvents lblValorReativo As Label
    Friend WithEvents lblICMS As Label
    Friend WithEvents lblPIS As Label
    Friend WithEvents lblCOFINS As Label
    Friend WithEvents lblValorICMS As Label
    Friend WithEvents lblValorPIS As Label
    Friend WithEvents lblValorCOFINS As Label
    Friend WithEvents lblMediaTusd As Label
    Friend WithEvents lblMediaTe As Label
    Friend WithEvents lblValorMediaTusd As Label
    Friend WithEvents lblValorMediaTe As Label
    Private WithEvents dgvDados As DataGridView
    Friend WithEvents btnImprimir As Button
End Class
