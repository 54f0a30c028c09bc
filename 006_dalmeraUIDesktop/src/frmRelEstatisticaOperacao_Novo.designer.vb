<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelEstatisticaOperacao_Novo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelEstatisticaOperacao_Novo))
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.grpPrincipal = New dalmera.UI.Desktop.RoundRectGroupBox()
        Me.pnlPrincipal = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.btnLimpar = New System.Windows.Forms.Button()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.grpClasse = New System.Windows.Forms.GroupBox()
        Me.lstClasse = New System.Windows.Forms.ListView()
        Me.pnlSeparatorI = New System.Windows.Forms.Panel()
        Me.panelFiltros = New System.Windows.Forms.Panel()
        Me.grpRelatorio = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbRelatorio = New System.Windows.Forms.ComboBox()
        Me.grpTipoConsumos = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbTipoConsumo = New System.Windows.Forms.ComboBox()
        Me.grpGrupos = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmbGrupo = New System.Windows.Forms.ComboBox()
        Me.grpPeriodo = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpPeriodoAte = New System.Windows.Forms.DateTimePicker()
        Me.cmbData = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpPeriodo = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPrincipal.SuspendLayout()
        Me.pnlPrincipal.SuspendLayout()
        Me.pnlButtons.SuspendLayout()
        Me.grpClasse.SuspendLayout()
        Me.panelFiltros.SuspendLayout()
        Me.grpRelatorio.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.grpTipoConsumos.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.grpGrupos.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.grpPeriodo.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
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
        Me.panelHeader.Size = New System.Drawing.Size(528, 57)
        Me.panelHeader.TabIndex = 55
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
        Me.lblHeader.Size = New System.Drawing.Size(253, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Estatísticas de Operação"
        '
        'grpPrincipal
        '
        Me.grpPrincipal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPrincipal.Controls.Add(Me.pnlPrincipal)
        Me.grpPrincipal.Controls.Add(Me.TableLayoutPanel3)
        Me.grpPrincipal.Location = New System.Drawing.Point(11, 62)
        Me.grpPrincipal.Name = "grpPrincipal"
        Me.grpPrincipal.Size = New System.Drawing.Size(505, 325)
        Me.grpPrincipal.TabIndex = 57
        Me.grpPrincipal.TabStop = False
        Me.grpPrincipal.Text = "RoundRectGroupBox1"
        '
        'pnlPrincipal
        '
        Me.pnlPrincipal.ColumnCount = 3
        Me.pnlPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlPrincipal.Controls.Add(Me.pnlButtons, 0, 1)
        Me.pnlPrincipal.Controls.Add(Me.grpClasse, 2, 0)
        Me.pnlPrincipal.Controls.Add(Me.pnlSeparatorI, 1, 0)
        Me.pnlPrincipal.Controls.Add(Me.panelFiltros, 0, 0)
        Me.pnlPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPrincipal.Location = New System.Drawing.Point(3, 16)
        Me.pnlPrincipal.Name = "pnlPrincipal"
        Me.pnlPrincipal.RowCount = 2
        Me.pnlPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.pnlPrincipal.Size = New System.Drawing.Size(499, 306)
        Me.pnlPrincipal.TabIndex = 59
        '
        'pnlButtons
        '
        Me.pnlPrincipal.SetColumnSpan(Me.pnlButtons, 3)
        Me.pnlButtons.Controls.Add(Me.btnLimpar)
        Me.pnlButtons.Controls.Add(Me.btnImprimir)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlButtons.Location = New System.Drawing.Point(3, 263)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(493, 40)
        Me.pnlButtons.TabIndex = 0
        '
        'btnLimpar
        '
        Me.btnLimpar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnLimpar.Location = New System.Drawing.Point(255, 0)
        Me.btnLimpar.Name = "btnLimpar"
        Me.btnLimpar.Size = New System.Drawing.Size(119, 40)
        Me.btnLimpar.TabIndex = 1
        Me.btnLimpar.Text = "Limpar"
        Me.btnLimpar.UseVisualStyleBackColor = True
        '
        'btnImprimir
        '
        Me.btnImprimir.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnImprimir.Location = New System.Drawing.Point(374, 0)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.Size = New System.Drawing.Size(119, 40)
        Me.btnImprimir.TabIndex = 0
        Me.btnImprimir.Text = "Imprimir"
        Me.btnImprimir.UseVisualStyleBackColor = True
        '
        'grpClasse
        '
        Me.grpClasse.BackColor = System.Drawing.SystemColors.Control
        Me.grpClasse.Controls.Add(Me.lstClasse)
        Me.grpClasse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpClasse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpClasse.Location = New System.Drawing.Point(256, 3)
        Me.grpClasse.Name = "grpClasse"
        Me.grpClasse.Size = New System.Drawing.Size(240, 254)
        Me.grpClasse.TabIndex = 54
        Me.grpClasse.TabStop = False
        Me.grpClasse.Text = "Classe"
        '
        'lstClasse
        '
        Me.lstClasse.BackColor = System.Drawing.SystemColors.Window
        Me.lstClasse.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstClasse.CheckBoxes = True
        Me.lstClasse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstClasse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstClasse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstClasse.FullRowSelect = True
        Me.lstClasse.GridLines = True
        Me.lstClasse.HideSelection = False
        Me.lstClasse.LabelWrap = False
        Me.lstClasse.Location = New System.Drawing.Point(3, 17)
        Me.lstClasse.Name = "lstClasse"
        Me.lstClasse.Size = New System.Drawing.Size(234, 234)
        Me.lstClasse.TabIndex = 5
        Me.lstClasse.TabStop = False
        Me.lstClasse.UseCompatibleStateImageBehavior = False
        Me.lstClasse.View = System.Windows.Forms.View.Details
        '
        'pnlSeparatorI
        '
        Me.pnlSeparatorI.BackColor = System.Drawing.Color.Black
        Me.pnlSeparatorI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSeparatorI.Location = New System.Drawing.Point(249, 3)
        Me.pnlSeparatorI.Name = "pnlSeparatorI"
        Me.pnlSeparatorI.Size = New System.Drawing.Size(1, 254)
        Me.pnlSeparatorI.TabIndex = 57
        '
        'panelFiltros
        '
        Me.panelFiltros.Controls.Add(Me.grpRelatorio)
        Me.panelFiltros.Controls.Add(Me.grpTipoConsumos)
        Me.panelFiltros.Controls.Add(Me.grpGrupos)
        Me.panelFiltros.Controls.Add(Me.grpPeriodo)
        Me.panelFiltros.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelFiltros.Location = New System.Drawing.Point(3, 3)
        Me.panelFiltros.Name = "panelFiltros"
        Me.panelFiltros.Size = New System.Drawing.Size(240, 254)
        Me.panelFiltros.TabIndex = 59
        '
        'grpRelatorio
        '
        Me.grpRelatorio.Controls.Add(Me.TableLayoutPanel8)
        Me.grpRelatorio.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpRelatorio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.grpRelatorio.Location = New System.Drawing.Point(0, 174)
        Me.grpRelatorio.Name = "grpRelatorio"
        Me.grpRelatorio.Size = New System.Drawing.Size(240, 50)
        Me.grpRelatorio.TabIndex = 60
        Me.grpRelatorio.TabStop = False
        Me.grpRelatorio.Text = "Relatório"
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel8.Controls.Add(Me.cmbRelatorio, 0, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(234, 30)
        Me.TableLayoutPanel8.TabIndex = 60
        '
        'cmbRelatorio
        '
        Me.cmbRelatorio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbRelatorio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelatorio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRelatorio.FormattingEnabled = True
        Me.cmbRelatorio.Items.AddRange(New Object() {"A+B", "A", "B"})
        Me.cmbRelatorio.Location = New System.Drawing.Point(3, 3)
        Me.cmbRelatorio.Name = "cmbRelatorio"
        Me.cmbRelatorio.Size = New System.Drawing.Size(228, 21)
        Me.cmbRelatorio.TabIndex = 0
        '
        'grpTipoConsumos
        '
        Me.grpTipoConsumos.Controls.Add(Me.TableLayoutPanel7)
        Me.grpTipoConsumos.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpTipoConsumos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.grpTipoConsumos.Location = New System.Drawing.Point(0, 124)
        Me.grpTipoConsumos.Name = "grpTipoConsumos"
        Me.grpTipoConsumos.Size = New System.Drawing.Size(240, 50)
        Me.grpTipoConsumos.TabIndex = 60
        Me.grpTipoConsumos.TabStop = False
        Me.grpTipoConsumos.Text = "Tipo de Consumo"
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 1
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel7.Controls.Add(Me.cmbTipoConsumo, 0, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(234, 30)
        Me.TableLayoutPanel7.TabIndex = 60
        '
        'cmbTipoConsumo
        '
        Me.cmbTipoConsumo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbTipoConsumo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoConsumo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTipoConsumo.FormattingEnabled = True
        Me.cmbTipoConsumo.Items.AddRange(New Object() {"A+B", "A", "B"})
        Me.cmbTipoConsumo.Location = New System.Drawing.Point(3, 3)
        Me.cmbTipoConsumo.Name = "cmbTipoConsumo"
        Me.cmbTipoConsumo.Size = New System.Drawing.Size(228, 21)
        Me.cmbTipoConsumo.TabIndex = 0
        '
        'grpGrupos
        '
        Me.grpGrupos.Controls.Add(Me.TableLayoutPanel5)
        Me.grpGrupos.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpGrupos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.grpGrupos.Location = New System.Drawing.Point(0, 74)
        Me.grpGrupos.Name = "grpGrupos"
        Me.grpGrupos.Size = New System.Drawing.Size(240, 50)
        Me.grpGrupos.TabIndex = 60
        Me.grpGrupos.TabStop = False
        Me.grpGrupos.Text = "Grupos"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.Controls.Add(Me.cmbGrupo, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(234, 30)
        Me.TableLayoutPanel5.TabIndex = 60
        '
        'cmbGrupo
        '
        Me.cmbGrupo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbGrupo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGrupo.FormattingEnabled = True
        Me.cmbGrupo.Items.AddRange(New Object() {"A+B", "A", "B"})
        Me.cmbGrupo.Location = New System.Drawing.Point(3, 3)
        Me.cmbGrupo.Name = "cmbGrupo"
        Me.cmbGrupo.Size = New System.Drawing.Size(228, 21)
        Me.cmbGrupo.TabIndex = 0
        '
        'grpPeriodo
        '
        Me.grpPeriodo.BackColor = System.Drawing.SystemColors.Control
        Me.grpPeriodo.Controls.Add(Me.TableLayoutPanel6)
        Me.grpPeriodo.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpPeriodo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpPeriodo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpPeriodo.Location = New System.Drawing.Point(0, 0)
        Me.grpPeriodo.Name = "grpPeriodo"
        Me.grpPeriodo.Size = New System.Drawing.Size(240, 74)
        Me.grpPeriodo.TabIndex = 0
        Me.grpPeriodo.TabStop = False
        Me.grpPeriodo.Text = "Periodo"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 4
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.dtpPeriodoAte, 3, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.cmbData, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label2, 2, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.dtpPeriodo, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 17)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(234, 54)
        Me.TableLayoutPanel6.TabIndex = 54
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Por:"
        '
        'dtpPeriodoAte
        '
        Me.dtpPeriodoAte.CustomFormat = "dd/MM/yyyy"
        Me.dtpPeriodoAte.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpPeriodoAte.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtpPeriodoAte.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPeriodoAte.Location = New System.Drawing.Point(153, 30)
        Me.dtpPeriodoAte.Name = "dtpPeriodoAte"
        Me.dtpPeriodoAte.Size = New System.Drawing.Size(78, 21)
        Me.dtpPeriodoAte.TabIndex = 51
        '
        'cmbData
        '
        Me.TableLayoutPanel6.SetColumnSpan(Me.cmbData, 3)
        Me.cmbData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbData.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbData.FormattingEnabled = True
        Me.cmbData.Items.AddRange(New Object() {"FATURAMENTO", "EMISSÃO", "PAGAMENTO", "VENCIMENTO", "LEITURA ATUAL", "LEITURA ANTERIOR"})
        Me.cmbData.Location = New System.Drawing.Point(38, 3)
        Me.cmbData.Name = "cmbData"
        Me.cmbData.Size = New System.Drawing.Size(193, 21)
        Me.cmbData.TabIndex = 53
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(121, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "até"
        '
        'dtpPeriodo
        '
        Me.dtpPeriodo.CustomFormat = "dd/MM/yyyy"
        Me.dtpPeriodo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpPeriodo.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtpPeriodo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPeriodo.Location = New System.Drawing.Point(38, 30)
        Me.dtpPeriodo.Name = "dtpPeriodo"
        Me.dtpPeriodo.Size = New System.Drawing.Size(77, 21)
        Me.dtpPeriodo.TabIndex = 49
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(25, 13)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "De:"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.45231!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 37.46313!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 41.98623!))
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.14607!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 66.85394!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(499, 0)
        Me.TableLayoutPanel3.TabIndex = 56
        '
        'frmRelEstatisticaOperacao_Novo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(528, 402)
        Me.Controls.Add(Me.grpPrincipal)
        Me.Controls.Add(Me.panelHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRelEstatisticaOperacao_Novo"
        Me.Text = "Relatório de Estatística de Operação"
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPrincipal.ResumeLayout(False)
        Me.grpPrincipal.PerformLayout()
        Me.pnlPrincipal.ResumeLayout(False)
        Me.pnlButtons.ResumeLayout(False)
        Me.grpClasse.ResumeLayout(False)
        Me.panelFiltros.ResumeLayout(False)
        Me.grpRelatorio.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.grpTipoConsumos.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.grpGrupos.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.grpPeriodo.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelHeader As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pbxHeader As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents btnLimpar As System.Windows.Forms.Button
    Friend WithEvents btnImprimir As System.Windows.Forms.Button
    Friend WithEvents grpClasse As System.Windows.Forms.GroupBox
    Public WithEvents lstClasse As System.Windows.Forms.ListView
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpPeriodo As System.Windows.Forms.GroupBox
    Friend WithEvents dtpPeriodoAte As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpPeriodo As System.Windows.Forms.DateTimePicker
    Friend WithEvents grpPrincipal As dalmera.UI.Desktop.RoundRectGroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlSeparatorI As Panel
    Friend WithEvents pnlPrincipal As TableLayoutPanel
    Friend WithEvents pnlButtons As Panel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents Label3 As Label
    Friend WithEvents cmbData As ComboBox
    Friend WithEvents panelFiltros As Panel
    Friend WithEvents grpRelatorio As GroupBox
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents cmbRelatorio As ComboBox
    Friend WithEvents grpTipoConsumos As GroupBox
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents cmbTipoConsumo As ComboBox
    Friend WithEvents grpGrupos As GroupBox
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents cmbGrupo As ComboBox
End Class
