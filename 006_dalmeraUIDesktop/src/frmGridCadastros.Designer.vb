<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmGridCadastros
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
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.btnFechar = New System.Windows.Forms.Button()
        Me.panelFooter = New System.Windows.Forms.FlowLayoutPanel()
        Me.panelFooterSub = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnNovo = New System.Windows.Forms.Button()
        Me.panelPrincipal = New System.Windows.Forms.Panel()
        Me.pnlFiltros = New MetroFramework.Controls.MetroPanel()
        Me.btnFiltroPesquisar = New System.Windows.Forms.Button()
        Me.btnFiltroCancelar = New System.Windows.Forms.Button()
        Me.txtFiltro = New MetroFramework.Controls.MetroTextBox()
        Me.chkMenorOuIgual = New MetroFramework.Controls.MetroCheckBox()
        Me.chkMaiorOuIgual = New MetroFramework.Controls.MetroCheckBox()
        Me.chkDiferente = New MetroFramework.Controls.MetroCheckBox()
        Me.chkIgual = New MetroFramework.Controls.MetroCheckBox()
        Me.chkContem = New MetroFramework.Controls.MetroCheckBox()
        Me.lblFiltro = New MetroFramework.Controls.MetroLabel()
        Me.cbColuna = New MetroFramework.Controls.MetroComboBox()
        Me.lblColuna = New MetroFramework.Controls.MetroLabel()
        Me.lblFiltrarColuna = New MetroFramework.Controls.MetroLabel()
        Me.dgvCadastros = New MetroFramework.Controls.MetroGrid()
        Me.panelHeader.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        Me.panelFooterSub.SuspendLayout()
        Me.panelPrincipal.SuspendLayout()
        Me.pnlFiltros.SuspendLayout()
        CType(Me.dgvCadastros, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelHeader
        '
        Me.panelHeader.Controls.Add(Me.lblTitulo)
        Me.panelHeader.Controls.Add(Me.btnFechar)
        Me.panelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelHeader.Location = New System.Drawing.Point(0, 0)
        Me.panelHeader.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1156, 100)
        Me.panelHeader.TabIndex = 50
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI Light", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.Location = New System.Drawing.Point(16, 33)
        Me.lblTitulo.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(143, 41)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Cadastros"
        '
        'btnFechar
        '
        Me.btnFechar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFechar.BackColor = System.Drawing.Color.Transparent
        Me.btnFechar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnFechar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFechar.FlatAppearance.BorderSize = 0
        Me.btnFechar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnFechar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnFechar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFechar.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFechar.ForeColor = System.Drawing.Color.White
        Me.btnFechar.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.fechar_tela
        Me.btnFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFechar.Location = New System.Drawing.Point(1080, 15)
        Me.btnFechar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.Size = New System.Drawing.Size(60, 52)
        Me.btnFechar.TabIndex = 8
        Me.btnFechar.TabStop = False
        Me.btnFechar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFechar.UseVisualStyleBackColor = False
        '
        'panelFooter
        '
        Me.panelFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.panelFooter.Controls.Add(Me.panelFooterSub)
        Me.panelFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelFooter.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.panelFooter.Location = New System.Drawing.Point(0, 583)
        Me.panelFooter.Margin = New System.Windows.Forms.Padding(0)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(1156, 71)
        Me.panelFooter.TabIndex = 51
        '
        'panelFooterSub
        '
        Me.panelFooterSub.AutoSize = True
        Me.panelFooterSub.BackColor = System.Drawing.Color.Transparent
        Me.panelFooterSub.Controls.Add(Me.btnNovo)
        Me.panelFooterSub.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelFooterSub.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.panelFooterSub.Location = New System.Drawing.Point(1046, 0)
        Me.panelFooterSub.Margin = New System.Windows.Forms.Padding(0)
        Me.panelFooterSub.Name = "panelFooterSub"
        Me.panelFooterSub.Size = New System.Drawing.Size(110, 71)
        Me.panelFooterSub.TabIndex = 26
        '
        'btnNovo
        '
        Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNovo.BackColor = System.Drawing.Color.Transparent
        Me.btnNovo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnNovo.FlatAppearance.BorderSize = 0
        Me.btnNovo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNovo.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovo.ForeColor = System.Drawing.Color.White
        Me.btnNovo.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.icone_adicionar_32_32_branco
        Me.btnNovo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNovo.Location = New System.Drawing.Point(4, 0)
        Me.btnNovo.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.btnNovo.Name = "btnNovo"
        Me.btnNovo.Size = New System.Drawing.Size(106, 71)
        Me.btnNovo.TabIndex = 2
        Me.btnNovo.TabStop = False
        Me.btnNovo.Text = "Novo"
        Me.btnNovo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNovo.UseVisualStyleBackColor = False
        '
        'panelPrincipal
        '
        Me.panelPrincipal.AutoScroll = True
        Me.panelPrincipal.Controls.Add(Me.pnlFiltros)
        Me.panelPrincipal.Controls.Add(Me.dgvCadastros)
        Me.panelPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelPrincipal.Location = New System.Drawing.Point(0, 100)
        Me.panelPrincipal.Margin = New System.Windows.Forms.Padding(0)
        Me.panelPrincipal.Name = "panelPrincipal"
        Me.panelPrincipal.Size = New System.Drawing.Size(1156, 483)
        Me.panelPrincipal.TabIndex = 52
        '
        'pnlFiltros
        '
        Me.pnlFiltros.Controls.Add(Me.btnFiltroPesquisar)
        Me.pnlFiltros.Controls.Add(Me.btnFiltroCancelar)
        Me.pnlFiltros.Controls.Add(Me.txtFiltro)
        Me.pnlFiltros.Controls.Add(Me.chkMenorOuIgual)
        Me.pnlFiltros.Controls.Add(Me.chkMaiorOuIgual)
        Me.pnlFiltros.Controls.Add(Me.chkDiferente)
        Me.pnlFiltros.Controls.Add(Me.chkIgual)
        Me.pnlFiltros.Controls.Add(Me.chkContem)
        Me.pnlFiltros.Controls.Add(Me.lblFiltro)
        Me.pnlFiltros.Controls.Add(Me.cbColuna)
        Me.pnlFiltros.Controls.Add(Me.lblColuna)
        Me.pnlFiltros.Controls.Add(Me.lblFiltrarColuna)
        Me.pnlFiltros.HorizontalScrollbarBarColor = True
        Me.pnlFiltros.HorizontalScrollbarHighlightOnWheel = False
        Me.pnlFiltros.HorizontalScrollbarSize = 10
        Me.pnlFiltros.Location = New System.Drawing.Point(19, 13)
        Me.pnlFiltros.Name = "pnlFiltros"
        Me.pnlFiltros.Size = New System.Drawing.Size(1117, 70)
        Me.pnlFiltros.TabIndex = 66
        Me.pnlFiltros.VerticalScrollbarBarColor = True
        Me.pnlFiltros.VerticalScrollbarHighlightOnWheel = False
        Me.pnlFiltros.VerticalScrollbarSize = 10
        '
        'btnFiltroPesquisar
        '
        Me.btnFiltroPesquisar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFiltroPesquisar.BackColor = System.Drawing.Color.Transparent
        Me.btnFiltroPesquisar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnFiltroPesquisar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFiltroPesquisar.FlatAppearance.BorderSize = 0
        Me.btnFiltroPesquisar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnFiltroPesquisar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnFiltroPesquisar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFiltroPesquisar.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFiltroPesquisar.ForeColor = System.Drawing.Color.White
        Me.btnFiltroPesquisar.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.icone_buscar_32_32_cinza
        Me.btnFiltroPesquisar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFiltroPesquisar.Location = New System.Drawing.Point(1012, 27)
        Me.btnFiltroPesquisar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFiltroPesquisar.Name = "btnFiltroPesquisar"
        Me.btnFiltroPesquisar.Size = New System.Drawing.Size(48, 38)
        Me.btnFiltroPesquisar.TabIndex = 15
        Me.btnFiltroPesquisar.TabStop = False
        Me.btnFiltroPesquisar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFiltroPesquisar.UseVisualStyleBackColor = False
        '
        'btnFiltroCancelar
        '
        Me.btnFiltroCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFiltroCancelar.BackColor = System.Drawing.Color.Transparent
        Me.btnFiltroCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnFiltroCancelar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFiltroCancelar.FlatAppearance.BorderSize = 0
        Me.btnFiltroCancelar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnFiltroCancelar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnFiltroCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFiltroCancelar.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFiltroCancelar.ForeColor = System.Drawing.Color.White
        Me.btnFiltroCancelar.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.fechar_tela
        Me.btnFiltroCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFiltroCancelar.Location = New System.Drawing.Point(1061, 27)
        Me.btnFiltroCancelar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnFiltroCancelar.Name = "btnFiltroCancelar"
        Me.btnFiltroCancelar.Size = New System.Drawing.Size(48, 38)
        Me.btnFiltroCancelar.TabIndex = 14
        Me.btnFiltroCancelar.TabStop = False
        Me.btnFiltroCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFiltroCancelar.UseVisualStyleBackColor = False
        '
        'txtFiltro
        '
        '
        '
        '
        Me.txtFiltro.CustomButton.Image = Nothing
        Me.txtFiltro.CustomButton.Location = New System.Drawing.Point(299, 2)
        Me.txtFiltro.CustomButton.Name = ""
        Me.txtFiltro.CustomButton.Size = New System.Drawing.Size(25, 25)
        Me.txtFiltro.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtFiltro.CustomButton.TabIndex = 1
        Me.txtFiltro.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtFiltro.CustomButton.UseSelectable = True
        Me.txtFiltro.CustomButton.Visible = False
        Me.txtFiltro.Lines = New String(-1) {}
        Me.txtFiltro.Location = New System.Drawing.Point(484, 35)
        Me.txtFiltro.MaxLength = 32767
        Me.txtFiltro.Name = "txtFiltro"
        Me.txtFiltro.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFiltro.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtFiltro.SelectedText = ""
        Me.txtFiltro.SelectionLength = 0
        Me.txtFiltro.SelectionStart = 0
        Me.txtFiltro.ShortcutsEnabled = True
        Me.txtFiltro.Size = New System.Drawing.Size(327, 30)
        Me.txtFiltro.TabIndex = 12
        Me.txtFiltro.UseSelectable = True
        Me.txtFiltro.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtFiltro.WaterMarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'chkMenorOuIgual
        '
        Me.chkMenorOuIgual.AutoSize = True
        Me.chkMenorOuIgual.Location = New System.Drawing.Point(976, 7)
        Me.chkMenorOuIgual.Name = "chkMenorOuIgual"
        Me.chkMenorOuIgual.Size = New System.Drawing.Size(116, 17)
        Me.chkMenorOuIgual.TabIndex = 11
        Me.chkMenorOuIgual.Text = "Menor Ou Igual"
        Me.chkMenorOuIgual.UseSelectable = True
        '
        'chkMaiorOuIgual
        '
        Me.chkMaiorOuIgual.AutoSize = True
        Me.chkMaiorOuIgual.Location = New System.Drawing.Point(893, 30)
        Me.chkMaiorOuIgual.Name = "chkMaiorOuIgual"
        Me.chkMaiorOuIgual.Size = New System.Drawing.Size(112, 17)
        Me.chkMaiorOuIgual.TabIndex = 10
        Me.chkMaiorOuIgual.Text = "Maior Ou Igual"
        Me.chkMaiorOuIgual.UseSelectable = True
        '
        'chkDiferente
        '
        Me.chkDiferente.AutoSize = True
        Me.chkDiferente.Location = New System.Drawing.Point(893, 7)
        Me.chkDiferente.Name = "chkDiferente"
        Me.chkDiferente.Size = New System.Drawing.Size(77, 17)
        Me.chkDiferente.TabIndex = 9
        Me.chkDiferente.Text = "Diferente"
        Me.chkDiferente.UseSelectable = True
        '
        'chkIgual
        '
        Me.chkIgual.AutoSize = True
        Me.chkIgual.Location = New System.Drawing.Point(818, 30)
        Me.chkIgual.Name = "chkIgual"
        Me.chkIgual.Size = New System.Drawing.Size(52, 17)
        Me.chkIgual.TabIndex = 8
        Me.chkIgual.Text = "Igual"
        Me.chkIgual.UseSelectable = True
        '
        'chkContem
        '
        Me.chkContem.AutoSize = True
        Me.chkContem.Location = New System.Drawing.Point(818, 7)
        Me.chkContem.Name = "chkContem"
        Me.chkContem.Size = New System.Drawing.Size(69, 17)
        Me.chkContem.TabIndex = 7
        Me.chkContem.Text = "Contém"
        Me.chkContem.UseSelectable = True
        '
        'lblFiltro
        '
        Me.lblFiltro.AutoSize = True
        Me.lblFiltro.Location = New System.Drawing.Point(436, 40)
        Me.lblFiltro.Name = "lblFiltro"
        Me.lblFiltro.Size = New System.Drawing.Size(42, 20)
        Me.lblFiltro.TabIndex = 5
        Me.lblFiltro.Text = "Filtro:"
        '
        'cbColuna
        '
        Me.cbColuna.FormattingEnabled = True
        Me.cbColuna.ItemHeight = 24
        Me.cbColuna.Location = New System.Drawing.Point(65, 35)
        Me.cbColuna.Name = "cbColuna"
        Me.cbColuna.Size = New System.Drawing.Size(365, 30)
        Me.cbColuna.TabIndex = 4
        Me.cbColuna.UseSelectable = True
        '
        'lblColuna
        '
        Me.lblColuna.AutoSize = True
        Me.lblColuna.Location = New System.Drawing.Point(4, 40)
        Me.lblColuna.Name = "lblColuna"
        Me.lblColuna.Size = New System.Drawing.Size(55, 20)
        Me.lblColuna.TabIndex = 3
        Me.lblColuna.Text = "Coluna:"
        '
        'lblFiltrarColuna
        '
        Me.lblFiltrarColuna.AutoSize = True
        Me.lblFiltrarColuna.Location = New System.Drawing.Point(4, 7)
        Me.lblFiltrarColuna.Name = "lblFiltrarColuna"
        Me.lblFiltrarColuna.Size = New System.Drawing.Size(93, 20)
        Me.lblFiltrarColuna.TabIndex = 2
        Me.lblFiltrarColuna.Text = "Filtrar Coluna:"
        '
        'dgvCadastros
        '
        Me.dgvCadastros.AllowUserToAddRows = False
        Me.dgvCadastros.AllowUserToDeleteRows = False
        Me.dgvCadastros.AllowUserToResizeColumns = False
        Me.dgvCadastros.AllowUserToResizeRows = False
        Me.dgvCadastros.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvCadastros.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvCadastros.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvCadastros.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvCadastros.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvCadastros.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(203, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(203, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCadastros.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvCadastros.ColumnHeadersHeight = 50
        Me.dgvCadastros.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(136, Byte), Integer), CType(CType(136, Byte), Integer))
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(198, Byte), Integer), CType(CType(247, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvCadastros.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgvCadastros.EnableHeadersVisualStyles = False
        Me.dgvCadastros.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.dgvCadastros.GridColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgvCadastros.Location = New System.Drawing.Point(19, 95)
        Me.dgvCadastros.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvCadastros.MultiSelect = False
        Me.dgvCadastros.Name = "dgvCadastros"
        Me.dgvCadastros.ReadOnly = True
        Me.dgvCadastros.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(203, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(203, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer), CType(CType(17, Byte), Integer))
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCadastros.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvCadastros.RowHeadersWidth = 5
        Me.dgvCadastros.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvCadastros.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvCadastros.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvCadastros.RowTemplate.DefaultCellStyle.Padding = New System.Windows.Forms.Padding(10)
        Me.dgvCadastros.RowTemplate.Height = 50
        Me.dgvCadastros.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCadastros.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCadastros.Size = New System.Drawing.Size(1117, 375)
        Me.dgvCadastros.TabIndex = 65
        '
        'frmGridCadastros
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(1156, 654)
        Me.Controls.Add(Me.panelPrincipal)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelHeader)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1156, 654)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1156, 654)
        Me.Name = "frmGridCadastros"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro"
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        Me.panelFooter.ResumeLayout(False)
        Me.panelFooter.PerformLayout()
        Me.panelFooterSub.ResumeLayout(False)
        Me.panelPrincipal.ResumeLayout(False)
        Me.pnlFiltros.ResumeLayout(False)
        Me.pnlFiltros.PerformLayout()
        CType(Me.dgvCadastros, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelHeader As Panel
    Friend WithEvents lblTitulo As Label
    Public WithEvents btnFechar As Button
    Private WithEvents panelFooter As FlowLayoutPanel
    Private WithEvents panelFooterSub As FlowLayoutPanel
    Friend WithEvents panelPrincipal As Panel
    Friend WithEvents dgvCadastros As MetroFramework.Controls.MetroGrid
    Public WithEvents btnNovo As Button
    Friend WithEvents pnlFiltros As MetroFramework.Controls.MetroPanel
    Friend WithEvents lblFiltrarColuna As MetroFramework.Controls.MetroLabel
    Friend WithEvents cbColuna As MetroFramework.Controls.MetroComboBox
    Friend WithEvents lblColuna As MetroFramework.Controls.MetroLabel
    Friend WithEvents lblFiltro As MetroFramework.Controls.MetroLabel
    Friend WithEvents chkIgual As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkContem As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkDiferente As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkMenorOuIgual As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkMaiorOuIgual As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents txtFiltro As MetroFramework.Controls.MetroTextBox
    Public WithEvents btnFiltroPesquisar As Button
    Public WithEvents btnFiltroCancelar As Button
End Class
