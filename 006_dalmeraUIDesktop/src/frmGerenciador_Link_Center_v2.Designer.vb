<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGerenciador_Link_Center_v2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGerenciador_Link_Center_v2))
        Me.fmeInformacoes = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblInformacoes = New System.Windows.Forms.Label()
        Me.btnFechar_Info = New System.Windows.Forms.Button()
        Me.dgvInformacoes = New System.Windows.Forms.DataGridView()
        Me.cColuna = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cValor_MelreLia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cValor_Faturamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RoundRectGroupBox1 = New RoundRectGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdbTodos = New System.Windows.Forms.RadioButton()
        Me.rdbTrocaMedidor = New System.Windows.Forms.RadioButton()
        Me.rdbNovaUnidade = New System.Windows.Forms.RadioButton()
        Me.rdbTransfTitularidade = New System.Windows.Forms.RadioButton()
        Me.rdbNovosConsumidores = New System.Windows.Forms.RadioButton()
        Me.rdbAltCadConsum = New System.Windows.Forms.RadioButton()
        Me.rdbAltCadUnidades = New System.Windows.Forms.RadioButton()
        Me.dgvGerenciador = New System.Windows.Forms.DataGridView()
        Me.cTipoAlteracao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cDescricao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cRota = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cIdMelreLia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cIdFaturamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cParametroImportador = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cEntidadeMelreLia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cEntidadeFaturamento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.column_button_importar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.column_button_info = New System.Windows.Forms.DataGridViewImageColumn()
        Me.lblRegistros = New System.Windows.Forms.Label()
        Me.fmeInformacoes.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgvInformacoes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RoundRectGroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvGerenciador, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fmeInformacoes
        '
        Me.fmeInformacoes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.fmeInformacoes.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.fmeInformacoes.Controls.Add(Me.TableLayoutPanel1)
        Me.fmeInformacoes.Controls.Add(Me.dgvInformacoes)
        Me.fmeInformacoes.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmeInformacoes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeInformacoes.Location = New System.Drawing.Point(243, 56)
        Me.fmeInformacoes.MaximumSize = New System.Drawing.Size(340, 550)
        Me.fmeInformacoes.MinimumSize = New System.Drawing.Size(340, 280)
        Me.fmeInformacoes.Name = "fmeInformacoes"
        Me.fmeInformacoes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeInformacoes.Size = New System.Drawing.Size(340, 280)
        Me.fmeInformacoes.TabIndex = 32
        Me.fmeInformacoes.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblInformacoes, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnFechar_Info, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(340, 28)
        Me.TableLayoutPanel1.TabIndex = 34
        '
        'lblInformacoes
        '
        Me.lblInformacoes.AutoSize = True
        Me.lblInformacoes.BackColor = System.Drawing.Color.Transparent
        Me.lblInformacoes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInformacoes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInformacoes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformacoes.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblInformacoes.Location = New System.Drawing.Point(3, 0)
        Me.lblInformacoes.Name = "lblInformacoes"
        Me.lblInformacoes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInformacoes.Size = New System.Drawing.Size(164, 28)
        Me.lblInformacoes.TabIndex = 32
        Me.lblInformacoes.Text = "Informações"
        Me.lblInformacoes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFechar_Info
        '
        Me.btnFechar_Info.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnFechar_Info.Image = My.Resources.Resources.remove_min
        Me.btnFechar_Info.Location = New System.Drawing.Point(312, 3)
        Me.btnFechar_Info.Name = "btnFechar_Info"
        Me.btnFechar_Info.Size = New System.Drawing.Size(25, 22)
        Me.btnFechar_Info.TabIndex = 33
        Me.btnFechar_Info.UseVisualStyleBackColor = True
        '
        'dgvInformacoes
        '
        Me.dgvInformacoes.AllowUserToAddRows = False
        Me.dgvInformacoes.AllowUserToDeleteRows = False
        Me.dgvInformacoes.AllowUserToOrderColumns = True
        Me.dgvInformacoes.AllowUserToResizeRows = False
        Me.dgvInformacoes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvInformacoes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInformacoes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cColuna, Me.cValor_MelreLia, Me.cValor_Faturamento})
        Me.dgvInformacoes.Location = New System.Drawing.Point(11, 34)
        Me.dgvInformacoes.Name = "dgvInformacoes"
        Me.dgvInformacoes.RowHeadersVisible = False
        Me.dgvInformacoes.Size = New System.Drawing.Size(318, 233)
        Me.dgvInformacoes.TabIndex = 33
        '
        'cColuna
        '
        Me.cColuna.HeaderText = ""
        Me.cColuna.Name = "cColuna"
        Me.cColuna.ReadOnly = True
        '
        'cValor_MelreLia
        '
        Me.cValor_MelreLia.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.cValor_MelreLia.HeaderText = "Valor_MelreLia"
        Me.cValor_MelreLia.Name = "cValor_MelreLia"
        Me.cValor_MelreLia.ReadOnly = True
        '
        'cValor_Faturamento
        '
        Me.cValor_Faturamento.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.cValor_Faturamento.HeaderText = "Valor_Faturamento"
        Me.cValor_Faturamento.Name = "cValor_Faturamento"
        Me.cValor_Faturamento.ReadOnly = True
        '
        'RoundRectGroupBox1
        '
        Me.RoundRectGroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RoundRectGroupBox1.Controls.Add(Me.fmeInformacoes)
        Me.RoundRectGroupBox1.Controls.Add(Me.TableLayoutPanel2)
        Me.RoundRectGroupBox1.Location = New System.Drawing.Point(12, 21)
        Me.RoundRectGroupBox1.Name = "RoundRectGroupBox1"
        Me.RoundRectGroupBox1.Size = New System.Drawing.Size(667, 378)
        Me.RoundRectGroupBox1.TabIndex = 0
        Me.RoundRectGroupBox1.TabStop = False
        Me.RoundRectGroupBox1.Text = "RoundRectGroupBox1"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.dgvGerenciador, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblRegistros, 1, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(661, 359)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Window
        Me.GroupBox1.Controls.Add(Me.rdbTodos)
        Me.GroupBox1.Controls.Add(Me.rdbTrocaMedidor)
        Me.GroupBox1.Controls.Add(Me.rdbNovaUnidade)
        Me.GroupBox1.Controls.Add(Me.rdbTransfTitularidade)
        Me.GroupBox1.Controls.Add(Me.rdbNovosConsumidores)
        Me.GroupBox1.Controls.Add(Me.rdbAltCadConsum)
        Me.GroupBox1.Controls.Add(Me.rdbAltCadUnidades)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(160, 333)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filtros"
        '
        'rdbTodos
        '
        Me.rdbTodos.AutoSize = True
        Me.rdbTodos.Location = New System.Drawing.Point(6, 19)
        Me.rdbTodos.Name = "rdbTodos"
        Me.rdbTodos.Size = New System.Drawing.Size(55, 17)
        Me.rdbTodos.TabIndex = 1
        Me.rdbTodos.Text = "Todos"
        Me.rdbTodos.UseVisualStyleBackColor = True
        '
        'rdbTrocaMedidor
        '
        Me.rdbTrocaMedidor.AutoSize = True
        Me.rdbTrocaMedidor.Location = New System.Drawing.Point(6, 134)
        Me.rdbTrocaMedidor.Name = "rdbTrocaMedidor"
        Me.rdbTrocaMedidor.Size = New System.Drawing.Size(94, 17)
        Me.rdbTrocaMedidor.TabIndex = 5
        Me.rdbTrocaMedidor.Text = "Troca Medidor"
        Me.rdbTrocaMedidor.UseVisualStyleBackColor = True
        '
        'rdbNovaUnidade
        '
        Me.rdbNovaUnidade.AutoSize = True
        Me.rdbNovaUnidade.Location = New System.Drawing.Point(6, 65)
        Me.rdbNovaUnidade.Name = "rdbNovaUnidade"
        Me.rdbNovaUnidade.Size = New System.Drawing.Size(148, 17)
        Me.rdbNovaUnidade.TabIndex = 7
        Me.rdbNovaUnidade.Text = "Novas Unidades Consum."
        Me.rdbNovaUnidade.UseVisualStyleBackColor = True
        '
        'rdbTransfTitularidade
        '
        Me.rdbTransfTitularidade.AutoSize = True
        Me.rdbTransfTitularidade.Location = New System.Drawing.Point(6, 157)
        Me.rdbTransfTitularidade.Name = "rdbTransfTitularidade"
        Me.rdbTransfTitularidade.Size = New System.Drawing.Size(131, 17)
        Me.rdbTransfTitularidade.TabIndex = 4
        Me.rdbTransfTitularidade.Text = "Transf. de Titularidade"
        Me.rdbTransfTitularidade.UseVisualStyleBackColor = True
        '
        'rdbNovosConsumidores
        '
        Me.rdbNovosConsumidores.AutoSize = True
        Me.rdbNovosConsumidores.Location = New System.Drawing.Point(6, 42)
        Me.rdbNovosConsumidores.Name = "rdbNovosConsumidores"
        Me.rdbNovosConsumidores.Size = New System.Drawing.Size(125, 17)
        Me.rdbNovosConsumidores.TabIndex = 6
        Me.rdbNovosConsumidores.Text = "Novos Consumidores"
        Me.rdbNovosConsumidores.UseVisualStyleBackColor = True
        '
        'rdbAltCadConsum
        '
        Me.rdbAltCadConsum.AutoSize = True
        Me.rdbAltCadConsum.Location = New System.Drawing.Point(6, 88)
        Me.rdbAltCadConsum.Name = "rdbAltCadConsum"
        Me.rdbAltCadConsum.Size = New System.Drawing.Size(134, 17)
        Me.rdbAltCadConsum.TabIndex = 2
        Me.rdbAltCadConsum.Text = "Alt. Cad. Consumidores"
        Me.rdbAltCadConsum.UseVisualStyleBackColor = True
        '
        'rdbAltCadUnidades
        '
        Me.rdbAltCadUnidades.AutoSize = True
        Me.rdbAltCadUnidades.Location = New System.Drawing.Point(6, 111)
        Me.rdbAltCadUnidades.Name = "rdbAltCadUnidades"
        Me.rdbAltCadUnidades.Size = New System.Drawing.Size(113, 17)
        Me.rdbAltCadUnidades.TabIndex = 3
        Me.rdbAltCadUnidades.Text = "Alt. Cad. Unidades"
        Me.rdbAltCadUnidades.UseVisualStyleBackColor = True
        '
        'dgvGerenciador
        '
        Me.dgvGerenciador.AllowUserToAddRows = False
        Me.dgvGerenciador.AllowUserToDeleteRows = False
        Me.dgvGerenciador.AllowUserToOrderColumns = True
        Me.dgvGerenciador.AllowUserToResizeColumns = False
        Me.dgvGerenciador.AllowUserToResizeRows = False
        Me.dgvGerenciador.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvGerenciador.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGerenciador.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cTipoAlteracao, Me.cDescricao, Me.cRota, Me.cIdMelreLia, Me.cIdFaturamento, Me.cParametroImportador, Me.cEntidadeMelreLia, Me.cEntidadeFaturamento, Me.column_button_importar, Me.column_button_info})
        Me.dgvGerenciador.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvGerenciador.Location = New System.Drawing.Point(169, 3)
        Me.dgvGerenciador.MultiSelect = False
        Me.dgvGerenciador.Name = "dgvGerenciador"
        Me.dgvGerenciador.ReadOnly = True
        Me.dgvGerenciador.RowHeadersVisible = False
        Me.dgvGerenciador.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvGerenciador.Size = New System.Drawing.Size(489, 333)
        Me.dgvGerenciador.TabIndex = 1
        '
        'cTipoAlteracao
        '
        Me.cTipoAlteracao.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.cTipoAlteracao.HeaderText = "Tipo"
        Me.cTipoAlteracao.Name = "cTipoAlteracao"
        Me.cTipoAlteracao.ReadOnly = True
        Me.cTipoAlteracao.Width = 53
        '
        'cDescricao
        '
        Me.cDescricao.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.cDescricao.HeaderText = "Descrição"
        Me.cDescricao.Name = "cDescricao"
        Me.cDescricao.ReadOnly = True
        '
        'cRota
        '
        Me.cRota.HeaderText = "Rota"
        Me.cRota.Name = "cRota"
        Me.cRota.ReadOnly = True
        '
        'cIdMelreLia
        '
        Me.cIdMelreLia.HeaderText = "Id_Link_Center"
        Me.cIdMelreLia.Name = "cIdMelreLia"
        Me.cIdMelreLia.ReadOnly = True
        Me.cIdMelreLia.Visible = False
        '
        'cIdFaturamento
        '
        Me.cIdFaturamento.HeaderText = "Id_Faturamento"
        Me.cIdFaturamento.Name = "cIdFaturamento"
        Me.cIdFaturamento.ReadOnly = True
        Me.cIdFaturamento.Visible = False
        '
        'cParametroImportador
        '
        Me.cParametroImportador.HeaderText = "Parametro"
        Me.cParametroImportador.Name = "cParametroImportador"
        Me.cParametroImportador.ReadOnly = True
        Me.cParametroImportador.Visible = False
        '
        'cEntidadeMelreLia
        '
        Me.cEntidadeMelreLia.HeaderText = "EntidadeMelreLia"
        Me.cEntidadeMelreLia.Name = "cEntidadeMelreLia"
        Me.cEntidadeMelreLia.ReadOnly = True
        Me.cEntidadeMelreLia.Visible = False
        '
        'cEntidadeFaturamento
        '
        Me.cEntidadeFaturamento.HeaderText = "EntidadeFaturamento"
        Me.cEntidadeFaturamento.Name = "cEntidadeFaturamento"
        Me.cEntidadeFaturamento.ReadOnly = True
        Me.cEntidadeFaturamento.Visible = False
        '
        'column_button_importar
        '
        Me.column_button_importar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.column_button_importar.FillWeight = 10.0!
        Me.column_button_importar.HeaderText = ""
        Me.column_button_importar.Name = "column_button_importar"
        Me.column_button_importar.ReadOnly = True
        Me.column_button_importar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.column_button_importar.ToolTipText = "Importar Dados"
        Me.column_button_importar.Width = 25
        '
        'column_button_info
        '
        Me.column_button_info.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.column_button_info.FillWeight = 10.0!
        Me.column_button_info.HeaderText = ""
        Me.column_button_info.Name = "column_button_info"
        Me.column_button_info.ReadOnly = True
        Me.column_button_info.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.column_button_info.ToolTipText = "Visualizar Informações"
        Me.column_button_info.Width = 25
        '
        'lblRegistros
        '
        Me.lblRegistros.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRegistros.AutoSize = True
        Me.lblRegistros.Location = New System.Drawing.Point(533, 346)
        Me.lblRegistros.Name = "lblRegistros"
        Me.lblRegistros.Size = New System.Drawing.Size(125, 13)
        Me.lblRegistros.TabIndex = 9
        Me.lblRegistros.Text = "Quantidade de registros: "
        '
        'frmGerenciador_Link_Center_v2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 411)
        Me.Controls.Add(Me.RoundRectGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmGerenciador_Link_Center_v2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gerenciador do Link Center"
        Me.fmeInformacoes.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.dgvInformacoes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RoundRectGroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvGerenciador, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RoundRectGroupBox1 As RoundRectGroupBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents dgvGerenciador As DataGridView
    Friend WithEvents rdbTodos As RadioButton
    Friend WithEvents rdbAltCadConsum As RadioButton
    Friend WithEvents rdbAltCadUnidades As RadioButton
    Friend WithEvents rdbTransfTitularidade As RadioButton
    Friend WithEvents rdbTrocaMedidor As RadioButton
    Friend WithEvents rdbNovosConsumidores As RadioButton
    Friend WithEvents rdbNovaUnidade As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Public WithEvents fmeInformacoes As Panel
    Public WithEvents lblInformacoes As Label
    Friend WithEvents dgvInformacoes As DataGridView
    Friend WithEvents cColuna As DataGridViewTextBoxColumn
    Friend WithEvents cValor_MelreLia As DataGridViewTextBoxColumn
    Friend WithEvents cValor_Faturamento As DataGridViewTextBoxColumn
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnFechar_Info As Button
    Friend WithEvents lblRegistros As Label
    Friend WithEvents cTipoAlteracao As DataGridViewTextBoxColumn
    Friend WithEvents cDescricao As DataGridViewTextBoxColumn
    Friend WithEvents cRota As DataGridViewTextBoxColumn
    Friend WithEvents cIdMelreLia As DataGridViewTextBoxColumn
    Friend WithEvents cIdFaturamento As DataGridViewTextBoxColumn
    Friend WithEvents cParametroImportador As DataGridViewTextBoxColumn
    Friend WithEvents cEntidadeMelreLia As DataGridViewTextBoxColumn
    Friend WithEvents cEntidadeFaturamento As DataGridViewTextBoxColumn
    Friend WithEvents column_button_importar As DataGridViewImageColumn
    Friend WithEvents column_button_info As DataGridViewImageColumn
End Class
