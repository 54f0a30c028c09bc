Partial Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim dataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaturamentoGrupoA))
        '
        'grpDescontosCCEE
        '
        Me.grpDescontosCCEE.Location = New System.Drawing.Point(3, 17)
        Me.grpDescontosCCEE.Name = "grpDescontosCCEE"
        Me.grpDescontosCCEE.Size = New System.Drawing.Size(484, 128)
        Me.grpDescontosCCEE.TabIndex = 0
        Me.grpDescontosCCEE.TabStop = False
        Me.grpDescontosCCEE.Text = "Descontos Atuais"
        '
        'lblReferenciaCCEE
        '
        Me.lblReferenciaCCEE.AutoSize = True
        Me.lblReferenciaCCEE.Location = New System.Drawing.Point(249, 0)
        Me.lblReferenciaCCEE.Name = "lblReferenciaCCEE"
        Me.lblReferenciaCCEE.Size = New System.Drawing.Size(29, 13)
        Me.lblReferenciaCCEE.TabIndex = 2
        Me.lblReferenciaCCEE.Text = "Ref."
        '
        'tlpDescontosCCEE
        '
        Me.tlpDescontosCCEE.ColumnCount = 5
        Me.tlpDescontosCCEE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDescontosCCEE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDescontosCCEE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDescontosCCEE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpDescontosCCEE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpDescontosCCEE.Controls.Add(Me.txtDescontoRealEnergia, 1, 2)
        Me.tlpDescontosCCEE.Controls.Add(Me.txtDescontoProvisorioDemanda, 1, 1)
        Me.tlpDescontosCCEE.Controls.Add(Me.lblDescontoProvisorioEnergia, 0, 0)
        Me.tlpDescontosCCEE.Controls.Add(Me.lblDescontoProvisorioDemanda, 0, 1)
        Me.tlpDescontosCCEE.Controls.Add(Me.lblDescontoRealEnergia, 0, 2)
        Me.tlpDescontosCCEE.Controls.Add(Me.txtDescontoProvisorioEnergia, 1, 0)
        Me.tlpDescontosCCEE.Controls.Add(Me.txtReferenciaDescontoProvisorioEnergia, 2, 0)
        Me.tlpDescontosCCEE.Controls.Add(Me.txtReferenciaDescontoProvisorioDemanda, 2, 1)
        Me.tlpDescontosCCEE.Controls.Add(Me.txtReferenciaDescontoRealEnergia, 2, 2)
        Me.tlpDescontosCCEE.Controls.Add(Me.txtReferenciaDescontoRealDemanda, 2, 3)
        Me.tlpDescontosCCEE.Controls.Add(Me.txtDescontoRealDemanda, 1, 3)
        Me.tlpDescontosCCEE.Controls.Add(Me.lblDescontoRealDemanda, 0, 3)
        Me.tlpDescontosCCEE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDescontosCCEE.Location = New System.Drawing.Point(3, 17)
        Me.tlpDescontosCCEE.Name = "tlpDescontosCCEE"
        Me.tlpDescontosCCEE.RowCount = 4
        Me.tlpDescontosCCEE.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDescontosCCEE.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDescontosCCEE.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDescontosCCEE.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDescontosCCEE.Size = New System.Drawing.Size(478, 108)
        Me.tlpDescontosCCEE.TabIndex = 0
        '
        'txtDescontoRealEnergia
        '
        Me.txtDescontoRealEnergia.Enabled = False
        Me.txtDescontoRealEnergia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescontoRealEnergia.Location = New System.Drawing.Point(145, 57)
        Me.txtDescontoRealEnergia.Name = "txtDescontoRealEnergia"
        Me.txtDescontoRealEnergia.Size = New System.Drawing.Size(80, 21)
        Me.txtDescontoRealEnergia.TabIndex = 7
        Me.txtDescontoRealEnergia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDescontoProvisorioDemanda
        '
        Me.txtDescontoProvisorioDemanda.Enabled = False
        Me.txtDescontoProvisorioDemanda.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescontoProvisorioDemanda.Location = New System.Drawing.Point(145, 30)
        Me.txtDescontoProvisorioDemanda.Name = "txtDescontoProvisorioDemanda"
        Me.txtDescontoProvisorioDemanda.Size = New System.Drawing.Size(80, 21)
        Me.txtDescontoProvisorioDemanda.TabIndex = 4
        Me.txtDescontoProvisorioDemanda.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDescontoProvisorioEnergia
        '
        Me.lblDescontoProvisorioEnergia.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDescontoProvisorioEnergia.AutoSize = True
        Me.lblDescontoProvisorioEnergia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescontoProvisorioEnergia.Location = New System.Drawing.Point(12, 7)
        Me.lblDescontoProvisorioEnergia.Name = "lblDescontoProvisorioEnergia"
        Me.lblDescontoProvisorioEnergia.Size = New System.Drawing.Size(127, 13)
        Me.lblDescontoProvisorioEnergia.TabIndex = 0
        Me.lblDescontoProvisorioEnergia.Text = "Desc. Provisório Energia:"
        '
        'lblDescontoProvisorioDemanda
        '
        Me.lblDescontoProvisorioDemanda.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDescontoProvisorioDemanda.AutoSize = True
        Me.lblDescontoProvisorioDemanda.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescontoProvisorioDemanda.Location = New System.Drawing.Point(3, 34)
        Me.lblDescontoProvisorioDemanda.Name = "lblDescontoProvisorioDemanda"
        Me.lblDescontoProvisorioDemanda.Size = New System.Drawing.Size(136, 13)
        Me.lblDescontoProvisorioDemanda.TabIndex = 3
        Me.lblDescontoProvisorioDemanda.Text = "Desc. Provisório Demanda:"
        '
        'lblDescontoRealEnergia
        '
        Me.lblDescontoRealEnergia.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDescontoRealEnergia.AutoSize = True
        Me.lblDescontoRealEnergia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescontoRealEnergia.Location = New System.Drawing.Point(38, 61)
        Me.lblDescontoRealEnergia.Name = "lblDescontoRealEnergia"
        Me.lblDescontoRealEnergia.Size = New System.Drawing.Size(101, 13)
        Me.lblDescontoRealEnergia.TabIndex = 6
        Me.lblDescontoRealEnergia.Text = "Desc. Real Energia:"
        '
        'txtDescontoProvisorioEnergia
        '
        Me.txtDescontoProvisorioEnergia.Enabled = False
        Me.txtDescontoProvisorioEnergia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescontoProvisorioEnergia.Location = New System.Drawing.Point(145, 3)
        Me.txtDescontoProvisorioEnergia.Name = "txtDescontoProvisorioEnergia"
        Me.txtDescontoProvisorioEnergia.Size = New System.Drawing.Size(80, 21)
        Me.txtDescontoProvisorioEnergia.TabIndex = 1
        Me.txtDescontoProvisorioEnergia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtReferenciaDescontoProvisorioEnergia
        '
        Me.txtReferenciaDescontoProvisorioEnergia.Enabled = False
        Me.txtReferenciaDescontoProvisorioEnergia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReferenciaDescontoProvisorioEnergia.Location = New System.Drawing.Point(231, 3)
        Me.txtReferenciaDescontoProvisorioEnergia.Name = "txtReferenciaDescontoProvisorioEnergia"
        Me.txtReferenciaDescontoProvisorioEnergia.Size = New System.Drawing.Size(60, 21)
        Me.txtReferenciaDescontoProvisorioEnergia.TabIndex = 2
        Me.txtReferenciaDescontoProvisorioEnergia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtReferenciaDescontoProvisorioDemanda
        '
        Me.txtReferenciaDescontoProvisorioDemanda.Enabled = False
        Me.txtReferenciaDescontoProvisorioDemanda.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReferenciaDescontoProvisorioDemanda.Location = New System.Drawing.Point(231, 30)
        Me.txtReferenciaDescontoProvisorioDemanda.Name = "txtReferenciaDescontoProvisorioDemanda"
        Me.txtReferenciaDescontoProvisorioDemanda.Size = New System.Drawing.Size(60, 21)
        Me.txtReferenciaDescontoProvisorioDemanda.TabIndex = 5
        Me.txtReferenciaDescontoProvisorioDemanda.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtReferenciaDescontoRealEnergia
        '
        Me.txtReferenciaDescontoRealEnergia.Enabled = False
        Me.txtReferenciaDescontoRealEnergia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReferenciaDescontoRealEnergia.Location = New System.Drawing.Point(231, 57)
        Me.txtReferenciaDescontoRealEnergia.Name = "txtReferenciaDescontoRealEnergia"
        Me.txtReferenciaDescontoRealEnergia.Size = New System.Drawing.Size(60, 21)
        Me.txtReferenciaDescontoRealEnergia.TabIndex = 8
        Me.txtReferenciaDescontoRealEnergia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtReferenciaDescontoRealDemanda
        '
        Me.txtReferenciaDescontoRealDemanda.Enabled = False
        Me.txtReferenciaDescontoRealDemanda.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReferenciaDescontoRealDemanda.Location = New System.Drawing.Point(231, 84)
        Me.txtReferenciaDescontoRealDemanda.Name = "txtReferenciaDescontoRealDemanda"
        Me.txtReferenciaDescontoRealDemanda.Size = New System.Drawing.Size(60, 21)
        Me.txtReferenciaDescontoRealDemanda.TabIndex = 11
        Me.txtReferenciaDescontoRealDemanda.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDescontoRealDemanda
        '
        Me.txtDescontoRealDemanda.Enabled = False
        Me.txtDescontoRealDemanda.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescontoRealDemanda.Location = New System.Drawing.Point(145, 84)
        Me.txtDescontoRealDemanda.Name = "txtDescontoRealDemanda"
        Me.txtDescontoRealDemanda.Size = New System.Drawing.Size(80, 21)
        Me.txtDescontoRealDemanda.TabIndex = 10
        Me.txtDescontoRealDemanda.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDescontoRealDemanda
        '
        Me.lblDescontoRealDemanda.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDescontoRealDemanda.AutoSize = True
        Me.lblDescontoRealDemanda.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescontoRealDemanda.Location = New System.Drawing.Point(33, 88)
        Me.lblDescontoRealDemanda.Name = "lblDescontoRealDemanda"
        Me.lblDescontoRealDemanda.Size = New System.Drawing.Size(106, 13)
        Me.lblDescontoRealDemanda.TabIndex = 9
        Me.lblDescontoRealDemanda.Text = "Desc. Real Demanda"
        '
        'lblPercentualCCEE1
        '
        Me.lblPercentualCCEE1.AutoSize = True
        Me.lblPercentualCCEE1.Location = New System.Drawing.Point(178, 0)
        Me.lblPercentualCCEE1.Name = "lblPercentualCCEE1"
        Me.lblPercentualCCEE1.Size = New System.Drawing.Size(20, 13)
        Me.lblPercentualCCEE1.TabIndex = 1
        Me.lblPercentualCCEE1.Text = "%"
        '
        'tlpItensConsumidoresBotoes
        '
        Me.tlpItensConsumidoresBotoes.ColumnCount = 1
        Me.tlpItensConsumidoresBotoes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpItensConsumidoresBotoes.Controls.Add(Me.panelButtons, 0, 2)
        Me.tlpItensConsumidoresBotoes.Controls.Add(Me.grpItensFaturados, 0, 0)
        Me.tlpItensConsumidoresBotoes.Controls.Add(Me.grpConsumidores, 0, 1)
        Me.tlpItensConsumidoresBotoes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpItensConsumidoresBotoes.Location = New System.Drawing.Point(519, 3)
        Me.tlpItensConsumidoresBotoes.Name = "tlpItensConsumidoresBotoes"
        Me.tlpItensConsumidoresBotoes.RowCount = 3
        Me.tlpItensConsumidoresBotoes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tlpItensConsumidoresBotoes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpItensConsumidoresBotoes.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpItensConsumidoresBotoes.Size = New System.Drawing.Size(626, 490)
        Me.tlpItensConsumidoresBotoes.TabIndex = 1
        '
        'panelButtons
        '
        Me.panelButtons.Controls.Add(Me.btnSalvarLeituras)
        Me.panelButtons.Controls.Add(Me.btnCalcularFatura)
        Me.panelButtons.Controls.Add(Me.btnSalvarFatura)
        Me.panelButtons.Controls.Add(Me.btnCadastroPercentualConsumidorLivres)
        Me.panelButtons.Controls.Add(Me.btnPrecoMedio)
        Me.panelButtons.Controls.Add(Me.btnImprimirFatura)
        Me.panelButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelButtons.Location = New System.Drawing.Point(3, 383)
        Me.panelButtons.Name = "panelButtons"
        Me.panelButtons.Size = New System.Drawing.Size(620, 104)
        Me.panelButtons.TabIndex = 36
        '
        'btnSalvarLeituras
        '
        Me.btnSalvarLeituras.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSalvarLeituras.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSalvarLeituras.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.salvar_leitura
        Me.btnSalvarLeituras.Location = New System.Drawing.Point(50, 0)
        Me.btnSalvarLeituras.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSalvarLeituras.Name = "btnSalvarLeituras"
        Me.btnSalvarLeituras.Size = New System.Drawing.Size(95, 104)
        Me.btnSalvarLeituras.TabIndex = 0
        Me.btnSalvarLeituras.Text = "Salvar &Leitura"
        Me.btnSalvarLeituras.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSalvarLeituras.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSalvarLeituras.UseVisualStyleBackColor = True
        '
        'btnCalcularFatura
        '
        Me.btnCalcularFatura.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCalcularFatura.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCalcularFatura.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.Calc_32x32
        Me.btnCalcularFatura.Location = New System.Drawing.Point(145, 0)
        Me.btnCalcularFatura.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCalcularFatura.Name = "btnCalcularFatura"
        Me.btnCalcularFatura.Size = New System.Drawing.Size(95, 104)
        Me.btnCalcularFatura.TabIndex = 1
        Me.btnCalcularFatura.Text = "&Calcular Fatura"
        Me.btnCalcularFatura.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCalcularFatura.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCalcularFatura.UseVisualStyleBackColor = True
        '
        'btnSalvarFatura
        '
        Me.btnSalvarFatura.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSalvarFatura.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnSalvarFatura.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.accept
        Me.btnSalvarFatura.Location = New System.Drawing.Point(240, 0)
        Me.btnSalvarFatura.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSalvarFatura.Name = "btnSalvarFatura"
        Me.btnSalvarFatura.Size = New System.Drawing.Size(95, 104)
        Me.btnSalvarFatura.TabIndex = 2
        Me.btnSalvarFatura.Text = "Salvar F&atura"
        Me.btnSalvarFatura.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSalvarFatura.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSalvarFatura.UseVisualStyleBackColor = True
        '
        'btnCadastroPercentualConsumidorLivres
        '
        Me.btnCadastroPercentualConsumidorLivres.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCadastroPercentualConsumidorLivres.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnCadastroPercentualConsumidorLivres.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.percentual_livre
        Me.btnCadastroPercentualConsumidorLivres.Location = New System.Drawing.Point(335, 0)
        Me.btnCadastroPercentualConsumidorLivres.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCadastroPercentualConsumidorLivres.Name = "btnCadastroPercentualConsumidorLivres"
        Me.btnCadastroPercentualConsumidorLivres.Size = New System.Drawing.Size(95, 104)
        Me.btnCadastroPercentualConsumidorLivres.TabIndex = 3
        Me.btnCadastroPercentualConsumidorLivres.Text = "% L&ivres"
        Me.btnCadastroPercentualConsumidorLivres.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCadastroPercentualConsumidorLivres.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnCadastroPercentualConsumidorLivres.UseVisualStyleBackColor = True
        '
        'btnPrecoMedio
        '
        Me.btnPrecoMedio.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnPrecoMedio.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnPrecoMedio.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.preco_medio
        Me.btnPrecoMedio.Location = New System.Drawing.Point(430, 0)
        Me.btnPrecoMedio.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPrecoMedio.Name = "btnPrecoMedio"
        Me.btnPrecoMedio.Size = New System.Drawing.Size(95, 104)
        Me.btnPrecoMedio.TabIndex = 4
        Me.btnPrecoMedio.Text = "&Preço Médio"
        Me.btnPrecoMedio.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrecoMedio.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnPrecoMedio.UseVisualStyleBackColor = True
        '
        'btnImprimirFatura
        '
        Me.btnImprimirFatura.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnImprimirFatura.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.btnImprimirFatura.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.imprimir_fatura
        Me.btnImprimirFatura.Location = New System.Drawing.Point(525, 0)
        Me.btnImprimirFatura.Margin = New System.Windows.Forms.Padding(0)
        Me.btnImprimirFatura.Name = "btnImprimirFatura"
        Me.btnImprimirFatura.Size = New System.Drawing.Size(95, 104)
        Me.btnImprimirFatura.TabIndex = 7
        Me.btnImprimirFatura.Text = "Imprimir Fa&turas"
        Me.btnImprimirFatura.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnImprimirFatura.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnImprimirFatura.UseVisualStyleBackColor = True
        '
        'grpItensFaturados
        '
        Me.grpItensFaturados.Controls.Add(Me.tlpItensFaturados)
        Me.grpItensFaturados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpItensFaturados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.grpItensFaturados.Location = New System.Drawing.Point(3, 3)
        Me.grpItensFaturados.Name = "grpItensFaturados"
        Me.grpItensFaturados.Size = New System.Drawing.Size(620, 260)
        Me.grpItensFaturados.TabIndex = 36
        Me.grpItensFaturados.TabStop = False
        Me.grpItensFaturados.Text = "Itens Faturados"
        '
        'tlpItensFaturados
        '
        Me.tlpItensFaturados.ColumnCount = 1
        Me.tlpItensFaturados.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpItensFaturados.Controls.Add(Me.dgvItensFaturados, 0, 0)
        Me.tlpItensFaturados.Controls.Add(Me.tlpTotalizadores, 0, 1)
        Me.tlpItensFaturados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpItensFaturados.Location = New System.Drawing.Point(3, 17)
        Me.tlpItensFaturados.Name = "tlpItensFaturados"
        Me.tlpItensFaturados.RowCount = 2
        Me.tlpItensFaturados.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpItensFaturados.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpItensFaturados.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpItensFaturados.Size = New System.Drawing.Size(614, 240)
        Me.tlpItensFaturados.TabIndex = 3
        '
        'dgvItensFaturados
        '
        Me.dgvItensFaturados.AllowUserToAddRows = False
        Me.dgvItensFaturados.AllowUserToDeleteRows = False
        Me.dgvItensFaturados.AllowUserToResizeRows = False
        dataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvItensFaturados.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle26
        Me.dgvItensFaturados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvItensFaturados.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvItensFaturados.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvItensFaturados.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvItensFaturados.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        dataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        dataGridViewCellStyle27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        dataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        dataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        dataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgvItensFaturados.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle27
        Me.dgvItensFaturados.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvItensFaturados.GridColor = System.Drawing.SystemColors.ScrollBar
        Me.dgvItensFaturados.Location = New System.Drawing.Point(0, 0)
        Me.dgvItensFaturados.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvItensFaturados.MultiSelect = False
        Me.dgvItensFaturados.Name = "dgvItensFaturados"
        Me.dgvItensFaturados.ReadOnly = True
        Me.dgvItensFaturados.RowHeadersVisible = False
        Me.dgvItensFaturados.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.dgvItensFaturados.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvItensFaturados.RowTemplate.Height = 18
        Me.dgvItensFaturados.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvItensFaturados.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvItensFaturados.Size = New System.Drawing.Size(614, 194)
        Me.dgvItensFaturados.TabIndex = 2
        '
        'tlpTotalizadores
        '
        Me.tlpTotalizadores.ColumnCount = 11
        Me.tlpTotalizadores.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpTotalizadores.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpTotalizadores.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpTotalizadores.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpTotalizadores.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpTotalizadores.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpTotalizadores.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpTotalizadores.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpTotalizadores.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpTotalizadores.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpTotalizadores.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpTotalizadores.Controls.Add(Me.lblValorPISST, 0, 1)
        Me.tlpTotalizadores.Controls.Add(Me.lblValorPIS, 0, 0)
        Me.tlpTotalizadores.Controls.Add(Me.lblTotalPIS, 1, 0)
        Me.tlpTotalizadores.Controls.Add(Me.lblValorCOFINS, 2, 0)
        Me.tlpTotalizadores.Controls.Add(Me.lblTotalCOFINS, 3, 0)
        Me.tlpTotalizadores.Controls.Add(Me.lblValorICMS, 4, 0)
        Me.tlpTotalizadores.Controls.Add(Me.lblTotalICMS, 5, 0)
        Me.tlpTotalizadores.Controls.Add(Me.lblValorICMSST, 4, 1)
        Me.tlpTotalizadores.Controls.Add(Me.lblTotalICMSST, 5, 1)
        Me.tlpTotalizadores.Controls.Add(Me.lblValorCOFINSST, 2, 1)
        Me.tlpTotalizadores.Controls.Add(Me.lblTotalCOFINSST, 3, 1)
        Me.tlpTotalizadores.Controls.Add(Me.lblTotal, 10, 0)
        Me.tlpTotalizadores.Controls.Add(Me.lblTotalPISST, 1, 1)
        Me.tlpTotalizadores.Controls.Add(Me.lblValorTotal, 9, 0)
        Me.tlpTotalizadores.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpTotalizadores.Location = New System.Drawing.Point(3, 197)
        Me.tlpTotalizadores.Name = "tlpTotalizadores"
        Me.tlpTotalizadores.RowCount = 2
        Me.tlpTotalizadores.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpTotalizadores.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpTotalizadores.Size = New System.Drawing.Size(608, 40)
        Me.tlpTotalizadores.TabIndex = 3
        '
        'lblValorPISST
        '
        Me.lblValorPISST.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorPISST.AutoSize = True
        Me.lblValorPISST.Location = New System.Drawing.Point(3, 23)
        Me.lblValorPISST.Name = "lblValorPISST"
        Me.lblValorPISST.Size = New System.Drawing.Size(48, 13)
        Me.lblValorPISST.TabIndex = 10
        Me.lblValorPISST.Text = "PIS-ST:"
        '
        'lblValorPIS
        '
        Me.lblValorPIS.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorPIS.AutoSize = True
        Me.lblValorPIS.Location = New System.Drawing.Point(22, 3)
        Me.lblValorPIS.Name = "lblValorPIS"
        Me.lblValorPIS.Size = New System.Drawing.Size(29, 13)
        Me.lblValorPIS.TabIndex = 0
        Me.lblValorPIS.Text = "PIS:"
        '
        'lblTotalPIS
        '
        Me.lblTotalPIS.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTotalPIS.AutoSize = True
        Me.lblTotalPIS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalPIS.Location = New System.Drawing.Point(57, 3)
        Me.lblTotalPIS.Name = "lblTotalPIS"
        Me.lblTotalPIS.Size = New System.Drawing.Size(29, 13)
        Me.lblTotalPIS.TabIndex = 5
        Me.lblTotalPIS.Text = "0,00"
        '
        'lblValorCOFINS
        '
        Me.lblValorCOFINS.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorCOFINS.AutoSize = True
        Me.lblValorCOFINS.Location = New System.Drawing.Point(111, 3)
        Me.lblValorCOFINS.Name = "lblValorCOFINS"
        Me.lblValorCOFINS.Size = New System.Drawing.Size(50, 13)
        Me.lblValorCOFINS.TabIndex = 1
        Me.lblValorCOFINS.Text = "COFINS:"
        '
        'lblTotalCOFINS
        '
        Me.lblTotalCOFINS.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTotalCOFINS.AutoSize = True
        Me.lblTotalCOFINS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCOFINS.Location = New System.Drawing.Point(167, 3)
        Me.lblTotalCOFINS.Name = "lblTotalCOFINS"
        Me.lblTotalCOFINS.Size = New System.Drawing.Size(29, 13)
        Me.lblTotalCOFINS.TabIndex = 7
        Me.lblTotalCOFINS.Text = "0,00"
        '
        'lblValorICMS
        '
        Me.lblValorICMS.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorICMS.AutoSize = True
        Me.lblValorICMS.Location = New System.Drawing.Point(221, 3)
        Me.lblValorICMS.Name = "lblValorICMS"
        Me.lblValorICMS.Size = New System.Drawing.Size(39, 13)
        Me.lblValorICMS.TabIndex = 2
        Me.lblValorICMS.Text = "ICMS:"
        '
        'lblTotalICMS
        '
        Me.lblTotalICMS.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTotalICMS.AutoSize = True
        Me.lblTotalICMS.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalICMS.Location = New System.Drawing.Point(266, 3)
        Me.lblTotalICMS.Name = "lblTotalICMS"
        Me.lblTotalICMS.Size = New System.Drawing.Size(29, 13)
        Me.lblTotalICMS.TabIndex = 6
        Me.lblTotalICMS.Text = "0,00"
        '
        'lblValorICMSST
        '
        Me.lblValorICMSST.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorICMSST.AutoSize = True
        Me.lblValorICMSST.Location = New System.Drawing.Point(202, 23)
        Me.lblValorICMSST.Name = "lblValorICMSST"
        Me.lblValorICMSST.Size = New System.Drawing.Size(58, 13)
        Me.lblValorICMSST.TabIndex = 3
        Me.lblValorICMSST.Text = "ICMS-ST:"
        '
        'lblTotalICMSST
        '
        Me.lblTotalICMSST.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTotalICMSST.AutoSize = True
        Me.lblTotalICMSST.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalICMSST.Location = New System.Drawing.Point(266, 23)
        Me.lblTotalICMSST.Name = "lblTotalICMSST"
        Me.lblTotalICMSST.Size = New System.Drawing.Size(29, 13)
        Me.lblTotalICMSST.TabIndex = 8
        Me.lblTotalICMSST.Text = "0,00"
        '
        'lblValorCOFINSST
        '
        Me.lblValorCOFINSST.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorCOFINSST.AutoSize = True
        Me.lblValorCOFINSST.Location = New System.Drawing.Point(92, 23)
        Me.lblValorCOFINSST.Name = "lblValorCOFINSST"
        Me.lblValorCOFINSST.Size = New System.Drawing.Size(69, 13)
        Me.lblValorCOFINSST.TabIndex = 12
        Me.lblValorCOFINSST.Text = "COFINS-ST:"
        '
        'lblTotalCOFINSST
        '
        Me.lblTotalCOFINSST.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTotalCOFINSST.AutoSize = True
        Me.lblTotalCOFINSST.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCOFINSST.Location = New System.Drawing.Point(167, 23)
        Me.lblTotalCOFINSST.Name = "lblTotalCOFINSST"
        Me.lblTotalCOFINSST.Size = New System.Drawing.Size(29, 13)
        Me.lblTotalCOFINSST.TabIndex = 13
        Me.lblTotalCOFINSST.Text = "0,00"
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(576, 3)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(29, 13)
        Me.lblTotal.TabIndex = 9
        Me.lblTotal.Text = "0,00"
        '
        'lblTotalPISST
        '
        Me.lblTotalPISST.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTotalPISST.AutoSize = True
        Me.lblTotalPISST.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalPISST.Location = New System.Drawing.Point(57, 23)
        Me.lblTotalPISST.Name = "lblTotalPISST"
        Me.lblTotalPISST.Size = New System.Drawing.Size(29, 13)
        Me.lblTotalPISST.TabIndex = 11
        Me.lblTotalPISST.Text = "0,00"
        '
        'lblValorTotal
        '
        Me.lblValorTotal.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorTotal.AutoSize = True
        Me.lblValorTotal.Location = New System.Drawing.Point(530, 3)
        Me.lblValorTotal.Name = "lblValorTotal"
        Me.lblValorTotal.Size = New System.Drawing.Size(39, 13)
        Me.lblValorTotal.TabIndex = 4
        Me.lblValorTotal.Text = "Total:"
        '
        'grpConsumidores
        '
        Me.grpConsumidores.Controls.Add(Me.dgvConsumidores)
        Me.grpConsumidores.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpConsumidores.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.grpConsumidores.Location = New System.Drawing.Point(3, 269)
        Me.grpConsumidores.Name = "grpConsumidores"
        Me.grpConsumidores.Size = New System.Drawing.Size(620, 108)
        Me.grpConsumidores.TabIndex = 37
        Me.grpConsumidores.TabStop = False
        Me.grpConsumidores.Text = "Consumidores Grupo A"
        '
        'dgvConsumidores
        '
        Me.dgvConsumidores.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvConsumidores.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvConsumidores.Location = New System.Drawing.Point(3, 17)
        Me.dgvConsumidores.Name = "dgvConsumidores"
        Me.dgvConsumidores.Size = New System.Drawing.Size(614, 83)
        Me.dgvConsumidores.TabIndex = 0
        '
        'panelHeader
        '
        Me.panelHeader.BackColor = System.Drawing.SystemColors.Control
        Me.panelHeader.BackgroundImage = CType(resources.GetObject("panelHeader.BackgroundImage"), System.Drawing.Image)
        Me.panelHeader.Controls.Add(Me.pbxHeader)
        Me.panelHeader.Controls.Add(Me.lblHeader)
        Me.panelHeader.Controls.Add(Me.btnRecalcularTodas)
        Me.panelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelHeader.Location = New System.Drawing.Point(0, 0)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(1184, 57)
        Me.panelHeader.TabIndex = 35
        '
        'pbxHeader
        '
        Me.pbxHeader.BackColor = System.Drawing.Color.Transparent
        Me.pbxHeader.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.Calc_32x32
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
        Me.lblHeader.Size = New System.Drawing.Size(219, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Faturamento Grupo A"
        '
        'btnRecalcularTodas
        '
        Me.btnRecalcularTodas.Location = New System.Drawing.Point(294, 3)
        Me.btnRecalcularTodas.Name = "btnRecalcularTodas"
        Me.btnRecalcularTodas.Size = New System.Drawing.Size(171, 23)
        Me.btnRecalcularTodas.TabIndex = 2
        Me.btnRecalcularTodas.Text = "Recalcular Todas"
        Me.btnRecalcularTodas.UseVisualStyleBackColor = True
        Me.btnRecalcularTodas.Visible = False
        '
        'frmFaturamentoGrupoA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 761)
        Me.Controls.Add(Me.panelHeader)
        Me.Controls.Add(Me.grpPrincipal)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(1200, 900)
        Me.MinimumSize = New System.Drawing.Size(1200, 768)
        Me.Name = "frmFaturamentoGrupoA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Faturamento Grupo A"
        Me.grpPrincipal.ResumeLayout(False)
        Me.tlpPrincipal.ResumeLayout(False)
        Me.grpDadosConsumidor.ResumeLayout(False)
        Me.tlpDadosConsumidor.ResumeLayout(False)
        Me.tlpDadosConsumidor.PerformLayout()
        Me.tlpPrincipalLinhaII.ResumeLayout(False)
        Me.grpDatasFaturamento.ResumeLayout(False)
        Me.tlpDatasFaturamento.ResumeLayout(False)
        Me.tlpDatasFaturamento.PerformLayout()
        Me.grpConstantes.ResumeLayout(False)
        Me.grpConstantes.PerformLayout()
        Me.tlpConstantes.ResumeLayout(False)
        Me.tlpConstantes.PerformLayout()
        Me.grpOutros.ResumeLayout(False)
        Me.grpOutros.PerformLayout()
        Me.tlpOutros.ResumeLayout(False)
        Me.tlpOutros.PerformLayout()
        Me.tlpLinhaIII.ResumeLayout(False)
        Me.grpLeituras.ResumeLayout(False)
        Me.tabLeituras.ResumeLayout(False)
        Me.pageConsumos.ResumeLayout(False)
        Me.grpHorosazonal.ResumeLayout(False)
        Me.grpHorosazonal.PerformLayout()
        Me.panelConsumos.ResumeLayout(False)
        Me.grpAutoProdutor.ResumeLayout(False)
        Me.tlpAutoProdutor.ResumeLayout(False)
        Me.tlpAutoProdutor.PerformLayout()
        Me.grpAlocacaoAutoProdutor.ResumeLayout(False)
        Me.grpAlocacaoAutoProdutor.PerformLayout()
        CType(Me.dgvGeracao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHorosazonalParcialmenteCativo.ResumeLayout(False)
        Me.tlpParcialmenteCativo.ResumeLayout(False)
        Me.tlpParcialmenteCativo.PerformLayout()
        Me.grpHorosazonalKVAr.ResumeLayout(False)
        Me.grpHorosazonalKVAr.PerformLayout()
        Me.tlpDemandaReativa.ResumeLayout(False)
        Me.tlpDemandaReativa.PerformLayout()
        Me.grpHorosazonalKVArh.ResumeLayout(False)
        Me.grpHorosazonalKVArh.PerformLayout()
        Me.tlpHorosazonalKVArh.ResumeLayout(False)
        Me.tlpHorosazonalKVArh.PerformLayout()
        Me.grpHorosazonalkW.ResumeLayout(False)
        Me.grpHorosazonalkW.PerformLayout()
        Me.tlpHorosazonalkW.ResumeLayout(False)
        Me.tlpHorosazonalkW.PerformLayout()
        Me.grpHorosazonalSCEE.ResumeLayout(False)
        Me.grpHorosazonalSCEE.PerformLayout()
        Me.tlpHorosazonalSCEE.ResumeLayout(False)
        Me.tlpHorosazonalSCEE.PerformLayout()
        Me.grpHorosazonalkWh.ResumeLayout(False)
        Me.grpHorosazonalkWh.PerformLayout()
        Me.tlpHorosazonalkWh.ResumeLayout(False)
        Me.tlpHorosazonalkWh.PerformLayout()
        Me.pageCCEE.ResumeLayout(False)
        Me.grpCCEE.ResumeLayout(False)
        Me.grpImpostos.ResumeLayout(False)
        Me.grpImpostos.PerformLayout()
        Me.tlpImpostos.ResumeLayout(False)
        Me.tlpImpostos.PerformLayout()
        Me.grpPrecoMedio.ResumeLayout(False)
        Me.tlpPrecoMedio.ResumeLayout(False)
        Me.tlpPrecoMedio.PerformLayout()
        Me.grpDescontosCCEEAnterior.ResumeLayout(False)
        Me.grpDescontosCCEEAnterior.PerformLayout()
        Me.tlpDescontosCCEEAnterior.ResumeLayout(False)
        Me.tlpDescontosCCEEAnterior.PerformLayout()
        Me.grpDescontosCCEE.ResumeLayout(False)
        Me.grpDescontosCCEE.PerformLayout()
        Me.tlpDescontosCCEE.ResumeLayout(False)
        Me.tlpDescontosCCEE.PerformLayout()
        Me.tlpItensConsumidoresBotoes.ResumeLayout(False)
        Me.panelButtons.ResumeLayout(False)
        Me.grpItensFaturados.ResumeLayout(False)
        Me.tlpItensFaturados.ResumeLayout(False)
        CType(Me.dgvItensFaturados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlpTotalizadores.ResumeLayout(False)
        Me.tlpTotalizadores.PerformLayout()
        Me.grpConsumidores.ResumeLayout(False)
        CType(Me.dgvConsumidores, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
