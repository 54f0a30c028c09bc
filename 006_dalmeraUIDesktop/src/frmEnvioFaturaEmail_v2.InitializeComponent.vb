' Builds the form's controls in code, stacks parameters, grid, totals and buttons in a four-row
' table, then names any unnamed control after its field.
Partial Class frmEnvioFaturaEmail_v2

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The screen's layout (the designer file declares the controls only): the header, the filters (consumer
    ''' or unit, send state, grouping, route, months), the invoices' grid, the totals and the send buttons.
    ''' </summary>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        panelHeader = New FlowLayoutPanel() : pbxHeader = New PictureBox() : lblHeader = New Label()
        RoundRectGroupBox1 = New RoundRectGroupBox() : TableLayoutPanel1 = New TableLayoutPanel() : tlp_Parametros = New TableLayoutPanel()
        grpFiltros = New GroupBox() : rdbFiltrosConsumidor = New RadioButton() : rdbFiltrosIdentificador = New RadioButton() : chkFiltrar = New CheckBox()
        Panel1 = New Panel() : txtNomeConsumidor = New TextBox()
        tlpIdentificacao = New TableLayoutPanel() : txtZona = New TextBox() : lblSeparador1 = New Label() : txtLivro = New TextBox() : lblSeparador2 = New Label() : txtConta = New TextBox()
        grpStatusEnvio = New GroupBox() : rdbStatusTodos = New RadioButton() : rdbStatusPendentes = New RadioButton() : rdbStatusEnviados = New RadioButton()
        grpAgrupamentos = New GroupBox() : cmbAgrupamento = New ComboBox()
        grpRota = New GroupBox() : cmbRotas = New ComboBox()
        grpMesAno = New GroupBox() : TableLayoutPanel3 = New TableLayoutPanel() : Label1 = New Label() : dtpMesAnoDe = New dtpAnoMes() : Label2 = New Label() : dtpMesAnoAte = New dtpAnoMes()
        btnConsultar = New Button() : chkEmailTeste = New CheckBox() : chkQuitacaoDebito = New CheckBox()
        dgvFaturas = New DataGridView()
        TableLayoutPanel2 = New TableLayoutPanel()
        lblTotalRegistrosTexto = New Label() : lblTotalRegistrosQtd = New Label() : lblSeparador3 = New Label()
        lblTotalEnviadosTexto = New Label() : lblTotalEnviadosQtd = New Label() : lblSeparador4 = New Label()
        lblTotalPendentesTexto = New Label() : lblTotalPendentesQtd = New Label()
        Panel2 = New Panel() : btnEnviarSelecionados = New Button() : btnLogNaoEnviados = New Button()
        CType(pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(dgvFaturas, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()

        ' Header
        pbxHeader.Size = New Size(32, 32)
        lblHeader.AutoSize = True
        lblHeader.Font = New Font("Segoe UI", 14.0!, FontStyle.Bold)
        lblHeader.Text = "Envio de Faturas por E-mail"
        panelHeader.Controls.AddRange(New Control() {pbxHeader, lblHeader})
        panelHeader.Dock = DockStyle.Top
        panelHeader.Height = 44

        ' Filters: consumer name or unit (zona . livro . conta)
        rdbFiltrosConsumidor.Text = "Consumidor" : rdbFiltrosConsumidor.Location = New Point(8, 20) : rdbFiltrosConsumidor.AutoSize = True
        rdbFiltrosIdentificador.Text = "Identificador" : rdbFiltrosIdentificador.Location = New Point(110, 20) : rdbFiltrosIdentificador.AutoSize = True : rdbFiltrosIdentificador.Checked = True
        chkFiltrar.Text = "Filtrar" : chkFiltrar.Location = New Point(230, 20) : chkFiltrar.AutoSize = True
        txtNomeConsumidor.Dock = DockStyle.Fill
        Panel1.Controls.Add(txtNomeConsumidor)
        Panel1.Location = New Point(8, 46) : Panel1.Size = New Size(300, 24)
        txtZona.MaxLength = 3 : txtZona.Width = 40
        lblSeparador1.Text = "." : lblSeparador1.AutoSize = True
        txtLivro.MaxLength = 2 : txtLivro.Width = 30
        lblSeparador2.Text = "." : lblSeparador2.AutoSize = True
        txtConta.MaxLength = 6 : txtConta.Width = 70
        tlpIdentificacao.ColumnCount = 5 : tlpIdentificacao.RowCount = 1
        tlpIdentificacao.Controls.Add(txtZona, 0, 0) : tlpIdentificacao.Controls.Add(lblSeparador1, 1, 0) : tlpIdentificacao.Controls.Add(txtLivro, 2, 0)
        tlpIdentificacao.Controls.Add(lblSeparador2, 3, 0) : tlpIdentificacao.Controls.Add(txtConta, 4, 0)
        tlpIdentificacao.Location = New Point(8, 72) : tlpIdentificacao.Size = New Size(300, 30)
        grpFiltros.Text = "Filtros"
        grpFiltros.Controls.AddRange(New Control() {rdbFiltrosConsumidor, rdbFiltrosIdentificador, chkFiltrar, Panel1, tlpIdentificacao})
        grpFiltros.Size = New Size(320, 110)

        ' Send state
        rdbStatusTodos.Text = "Todos" : rdbStatusTodos.Location = New Point(8, 20) : rdbStatusTodos.AutoSize = True : rdbStatusTodos.Checked = True
        rdbStatusPendentes.Text = "Pendentes" : rdbStatusPendentes.Location = New Point(8, 44) : rdbStatusPendentes.AutoSize = True
        rdbStatusEnviados.Text = "Enviados" : rdbStatusEnviados.Location = New Point(8, 68) : rdbStatusEnviados.AutoSize = True
        grpStatusEnvio.Text = "Status do Envio"
        grpStatusEnvio.Controls.AddRange(New Control() {rdbStatusTodos, rdbStatusPendentes, rdbStatusEnviados})
        grpStatusEnvio.Size = New Size(120, 110)

        ' Grouping, route
        cmbAgrupamento.DropDownStyle = ComboBoxStyle.DropDownList : cmbAgrupamento.Location = New Point(8, 22) : cmbAgrupamento.Width = 180
        grpAgrupamentos.Text = "Agrupamento" : grpAgrupamentos.Controls.Add(cmbAgrupamento) : grpAgrupamentos.Size = New Size(200, 54)
        cmbRotas.DropDownStyle = ComboBoxStyle.DropDownList : cmbRotas.Location = New Point(8, 22) : cmbRotas.Width = 100
        grpRota.Text = "Rota" : grpRota.Controls.Add(cmbRotas) : grpRota.Size = New Size(120, 54)

        ' Months
        Label1.Text = "De:" : Label1.AutoSize = True
        Label2.Text = "Até:" : Label2.AutoSize = True
        TableLayoutPanel3.ColumnCount = 4 : TableLayoutPanel3.RowCount = 1
        TableLayoutPanel3.Controls.Add(Label1, 0, 0) : TableLayoutPanel3.Controls.Add(dtpMesAnoDe, 1, 0)
        TableLayoutPanel3.Controls.Add(Label2, 2, 0) : TableLayoutPanel3.Controls.Add(dtpMesAnoAte, 3, 0)
        TableLayoutPanel3.Dock = DockStyle.Fill
        grpMesAno.Text = "Mês/Ano" : grpMesAno.Controls.Add(TableLayoutPanel3) : grpMesAno.Size = New Size(330, 54)

        btnConsultar.Text = "Consultar" : btnConsultar.Size = New Size(100, 30)
        chkEmailTeste.Text = "E-mail de teste" : chkEmailTeste.AutoSize = True
        chkQuitacaoDebito.Text = "Quitação de débito" : chkQuitacaoDebito.AutoSize = True

        tlp_Parametros.ColumnCount = 4 : tlp_Parametros.RowCount = 2
        tlp_Parametros.Controls.Add(grpFiltros, 0, 0) : tlp_Parametros.Controls.Add(grpStatusEnvio, 1, 0)
        tlp_Parametros.Controls.Add(grpAgrupamentos, 2, 0) : tlp_Parametros.Controls.Add(grpRota, 3, 0)
        tlp_Parametros.Controls.Add(grpMesAno, 0, 1) : tlp_Parametros.Controls.Add(btnConsultar, 1, 1)
        tlp_Parametros.Controls.Add(chkEmailTeste, 2, 1) : tlp_Parametros.Controls.Add(chkQuitacaoDebito, 3, 1)
        tlp_Parametros.Dock = DockStyle.Fill
        tlp_Parametros.AutoSize = True

        ' Invoices
        dgvFaturas.Dock = DockStyle.Fill
        dgvFaturas.AllowUserToAddRows = False
        dgvFaturas.AllowUserToDeleteRows = False
        dgvFaturas.RowHeadersVisible = False
        dgvFaturas.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        ' Totals
        lblTotalRegistrosTexto.Text = "Total de registros:" : lblTotalRegistrosQtd.Text = "0" : lblSeparador3.Text = "|"
        lblTotalEnviadosTexto.Text = "Enviados:" : lblTotalEnviadosQtd.Text = "0" : lblSeparador4.Text = "|"
        lblTotalPendentesTexto.Text = "Pendentes:" : lblTotalPendentesQtd.Text = "0"
        TableLayoutPanel2.ColumnCount = 8 : TableLayoutPanel2.RowCount = 1
        TableLayoutPanel2.Controls.AddRange(New Control() {lblTotalRegistrosTexto, lblTotalRegistrosQtd, lblSeparador3, lblTotalEnviadosTexto,
                                                           lblTotalEnviadosQtd, lblSeparador4, lblTotalPendentesTexto, lblTotalPendentesQtd})
        For Each lbl As Control In TableLayoutPanel2.Controls
            lbl.AutoSize = True
        Next
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.AutoSize = True

        ' Send buttons
        btnEnviarSelecionados.Text = "Enviar Selecionados" : btnEnviarSelecionados.Size = New Size(150, 30) : btnEnviarSelecionados.Location = New Point(0, 4)
        btnLogNaoEnviados.Text = "Log Não Enviados" : btnLogNaoEnviados.Size = New Size(150, 30) : btnLogNaoEnviados.Location = New Point(160, 4)
        Panel2.Controls.AddRange(New Control() {btnEnviarSelecionados, btnLogNaoEnviados})
        Panel2.Dock = DockStyle.Fill
        Panel2.Height = 40

        TableLayoutPanel1.ColumnCount = 1 : TableLayoutPanel1.RowCount = 4
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.AutoSize))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.AutoSize))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 44.0!))
        TableLayoutPanel1.Controls.Add(tlp_Parametros, 0, 0)
        TableLayoutPanel1.Controls.Add(dgvFaturas, 0, 1)
        TableLayoutPanel1.Controls.Add(TableLayoutPanel2, 0, 2)
        TableLayoutPanel1.Controls.Add(Panel2, 0, 3)
        TableLayoutPanel1.Dock = DockStyle.Fill
        RoundRectGroupBox1.Controls.Add(TableLayoutPanel1)
        RoundRectGroupBox1.Dock = DockStyle.Fill

        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1100, 700)
        Controls.Add(RoundRectGroupBox1)
        Controls.Add(panelHeader)
        Name = "frmEnvioFaturaEmail_v2"
        ' Each control takes the name of its field, as the designer names them.
        For Each campo In GetType(frmEnvioFaturaEmail_v2).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Dim controle As Control = TryCast(campo.GetValue(Me), Control)
            If controle IsNot Nothing AndAlso controle.Name = "" Then controle.Name = campo.Name.TrimStart("_"c)
        Next
        StartPosition = FormStartPosition.CenterScreen
        Text = "Envio de Faturas por E-mail"
        CType(pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(dgvFaturas, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
