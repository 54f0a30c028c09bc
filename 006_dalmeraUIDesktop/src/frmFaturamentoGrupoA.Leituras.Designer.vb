Partial Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form
#Region " Código gerado pelo Windows Form Designer "

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtConstantekWhFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConstantekWhFP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConstantekWhFP.Location = New System.Drawing.Point(69, 30)
        Me.txtConstantekWhFP.MaxLength = 0
        Me.txtConstantekWhFP.Name = "txtConstantekWhFP"
        Me.txtConstantekWhFP.ReadOnly = True
        Me.txtConstantekWhFP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConstantekWhFP.Size = New System.Drawing.Size(63, 21)
        Me.txtConstantekWhFP.TabIndex = 8
        Me.txtConstantekWhFP.TabStop = False
        Me.txtConstantekWhFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConstantekWP
        '
        Me.txtConstantekWP.AcceptsReturn = True
        Me.txtConstantekWP.BackColor = System.Drawing.SystemColors.Control
        Me.txtConstantekWP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConstantekWP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtConstantekWP.Enabled = False
        Me.txtConstantekWP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConstantekWP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConstantekWP.Location = New System.Drawing.Point(138, 3)
        Me.txtConstantekWP.MaxLength = 0
        Me.txtConstantekWP.Name = "txtConstantekWP"
        Me.txtConstantekWP.ReadOnly = True
        Me.txtConstantekWP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConstantekWP.Size = New System.Drawing.Size(63, 21)
        Me.txtConstantekWP.TabIndex = 5
        Me.txtConstantekWP.TabStop = False
        Me.txtConstantekWP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblConstantekWh
        '
        Me.lblConstantekWh.AutoSize = True
        Me.lblConstantekWh.BackColor = System.Drawing.SystemColors.Control
        Me.lblConstantekWh.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConstantekWh.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConstantekWh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConstantekWh.Location = New System.Drawing.Point(88, 0)
        Me.lblConstantekWh.Name = "lblConstantekWh"
        Me.lblConstantekWh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConstantekWh.Size = New System.Drawing.Size(32, 13)
        Me.lblConstantekWh.TabIndex = 0
        Me.lblConstantekWh.Text = "kWh"
        '
        'lblConstantekW
        '
        Me.lblConstantekW.AutoSize = True
        Me.lblConstantekW.BackColor = System.Drawing.SystemColors.Control
        Me.lblConstantekW.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConstantekW.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConstantekW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConstantekW.Location = New System.Drawing.Point(160, 0)
        Me.lblConstantekW.Name = "lblConstantekW"
        Me.lblConstantekW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConstantekW.Size = New System.Drawing.Size(25, 13)
        Me.lblConstantekW.TabIndex = 1
        Me.lblConstantekW.Text = "kW"
        '
        'grpOutros
        '
        Me.grpOutros.Controls.Add(Me.lblAtualAux5)
        Me.grpOutros.Controls.Add(Me.lblAnteriorAux5)
        Me.grpOutros.Controls.Add(Me.tlpOutros)
        Me.grpOutros.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.grpOutros.Location = New System.Drawing.Point(754, 3)
        Me.grpOutros.Name = "grpOutros"
        Me.grpOutros.Size = New System.Drawing.Size(388, 78)
        Me.grpOutros.TabIndex = 4
        Me.grpOutros.TabStop = False
        Me.grpOutros.Text = "Outros"
        '
        'lblAtualAux5
        '
        Me.lblAtualAux5.AutoSize = True
        Me.lblAtualAux5.BackColor = System.Drawing.SystemColors.Control
        Me.lblAtualAux5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAtualAux5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtualAux5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAtualAux5.Location = New System.Drawing.Point(200, 0)
        Me.lblAtualAux5.Name = "lblAtualAux5"
        Me.lblAtualAux5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAtualAux5.Size = New System.Drawing.Size(37, 13)
        Me.lblAtualAux5.TabIndex = 2
        Me.lblAtualAux5.Text = "Atual"
        '
        'lblAnteriorAux5
        '
        Me.lblAnteriorAux5.AutoSize = True
        Me.lblAnteriorAux5.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnteriorAux5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnteriorAux5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnteriorAux5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnteriorAux5.Location = New System.Drawing.Point(118, 0)
        Me.lblAnteriorAux5.Name = "lblAnteriorAux5"
        Me.lblAnteriorAux5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnteriorAux5.Size = New System.Drawing.Size(54, 13)
        Me.lblAnteriorAux5.TabIndex = 1
        Me.lblAnteriorAux5.Text = "Anterior"
        '
        'tlpOutros
        '
        Me.tlpOutros.ColumnCount = 5
        Me.tlpOutros.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpOutros.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpOutros.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpOutros.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpOutros.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpOutros.Controls.Add(Me.lblDemandaContratadaP, 0, 0)
        Me.tlpOutros.Controls.Add(Me.txtkWContratadaAnteriorFP, 1, 1)
        Me.tlpOutros.Controls.Add(Me.lblkWContratadaGeracao, 3, 1)
        Me.tlpOutros.Controls.Add(Me.txtkWContratadaGeracao, 4, 1)
        Me.tlpOutros.Controls.Add(Me.txtkWContratadaAnteriorP, 1, 0)
        Me.tlpOutros.Controls.Add(Me.txtkWContratadaP, 2, 0)
        Me.tlpOutros.Controls.Add(Me.txtPerdas, 4, 0)
        Me.tlpOutros.Controls.Add(Me.lblDemandaContratadaFP, 0, 1)
        Me.tlpOutros.Controls.Add(Me.lblPerdas, 3, 0)
        Me.tlpOutros.Controls.Add(Me.txtkWContratadaFP, 2, 1)
        Me.tlpOutros.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOutros.Location = New System.Drawing.Point(3, 17)
        Me.tlpOutros.Name = "tlpOutros"
        Me.tlpOutros.RowCount = 2
        Me.tlpOutros.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpOutros.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpOutros.Size = New System.Drawing.Size(382, 58)
        Me.tlpOutros.TabIndex = 0
        '
        'lblDemandaContratadaP
        '
        Me.lblDemandaContratadaP.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDemandaContratadaP.AutoSize = True
        Me.lblDemandaContratadaP.BackColor = System.Drawing.SystemColors.Control
        Me.lblDemandaContratadaP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDemandaContratadaP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDemandaContratadaP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDemandaContratadaP.Location = New System.Drawing.Point(6, 7)
        Me.lblDemandaContratadaP.Name = "lblDemandaContratadaP"
        Me.lblDemandaContratadaP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDemandaContratadaP.Size = New System.Drawing.Size(95, 13)
        Me.lblDemandaContratadaP.TabIndex = 37
        Me.lblDemandaContratadaP.Text = "Demanda Contr. P"
        '
        'txtkWContratadaAnteriorFP
        '
        Me.txtkWContratadaAnteriorFP.AcceptsReturn = True
        Me.txtkWContratadaAnteriorFP.BackColor = System.Drawing.SystemColors.Control
        Me.txtkWContratadaAnteriorFP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtkWContratadaAnteriorFP.Enabled = False
        Me.txtkWContratadaAnteriorFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtkWContratadaAnteriorFP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtkWContratadaAnteriorFP.Location = New System.Drawing.Point(110, 30)
        Me.txtkWContratadaAnteriorFP.MaxLength = 0
        Me.txtkWContratadaAnteriorFP.Name = "txtkWContratadaAnteriorFP"
        Me.txtkWContratadaAnteriorFP.ReadOnly = True
        Me.txtkWContratadaAnteriorFP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtkWContratadaAnteriorFP.Size = New System.Drawing.Size(66, 21)
        Me.txtkWContratadaAnteriorFP.TabIndex = 38
        Me.txtkWContratadaAnteriorFP.TabStop = False
        Me.txtkWContratadaAnteriorFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblkWContratadaGeracao
        '
        Me.lblkWContratadaGeracao.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblkWContratadaGeracao.AutoSize = True
        Me.lblkWContratadaGeracao.BackColor = System.Drawing.SystemColors.Control
        Me.lblkWContratadaGeracao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblkWContratadaGeracao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblkWContratadaGeracao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblkWContratadaGeracao.Location = New System.Drawing.Point(254, 36)
        Me.lblkWContratadaGeracao.Name = "lblkWContratadaGeracao"
        Me.lblkWContratadaGeracao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblkWContratadaGeracao.Size = New System.Drawing.Size(50, 13)
        Me.lblkWContratadaGeracao.TabIndex = 39
        Me.lblkWContratadaGeracao.Text = "kW Ger.:"
        '
        'txtkWContratadaGeracao
        '
        Me.txtkWContratadaGeracao.AcceptsReturn = True
        Me.txtkWContratadaGeracao.BackColor = System.Drawing.SystemColors.Control
        Me.txtkWContratadaGeracao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtkWContratadaGeracao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtkWContratadaGeracao.Enabled = False
        Me.txtkWContratadaGeracao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtkWContratadaGeracao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtkWContratadaGeracao.Location = New System.Drawing.Point(310, 30)
        Me.txtkWContratadaGeracao.MaxLength = 0
        Me.txtkWContratadaGeracao.Name = "txtkWContratadaGeracao"
        Me.txtkWContratadaGeracao.ReadOnly = True
        Me.txtkWContratadaGeracao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtkWContratadaGeracao.Size = New System.Drawing.Size(69, 21)
        Me.txtkWContratadaGeracao.TabIndex = 39
        Me.txtkWContratadaGeracao.TabStop = False
        Me.txtkWContratadaGeracao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtkWContratadaAnteriorP
        '
        Me.txtkWContratadaAnteriorP.AcceptsReturn = True
        Me.txtkWContratadaAnteriorP.BackColor = System.Drawing.SystemColors.Control
        Me.txtkWContratadaAnteriorP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtkWContratadaAnteriorP.Enabled = False
        Me.txtkWContratadaAnteriorP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtkWContratadaAnteriorP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtkWContratadaAnteriorP.Location = New System.Drawing.Point(110, 3)
        Me.txtkWContratadaAnteriorP.MaxLength = 0
        Me.txtkWContratadaAnteriorP.Name = "txtkWContratadaAnteriorP"
        Me.txtkWContratadaAnteriorP.ReadOnly = True
        Me.txtkWContratadaAnteriorP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtkWContratadaAnteriorP.Size = New System.Drawing.Size(66, 21)
        Me.txtkWContratadaAnteriorP.TabIndex = 38
        Me.txtkWContratadaAnteriorP.TabStop = False
        Me.txtkWContratadaAnteriorP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtkWContratadaP
        '
        Me.txtkWContratadaP.AcceptsReturn = True
        Me.txtkWContratadaP.BackColor = System.Drawing.SystemColors.Control
        Me.txtkWContratadaP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtkWContratadaP.Enabled = False
        Me.txtkWContratadaP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtkWContratadaP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtkWContratadaP.Location = New System.Drawing.Point(182, 3)
        Me.txtkWContratadaP.MaxLength = 0
        Me.txtkWContratadaP.Name = "txtkWContratadaP"
        Me.txtkWContratadaP.ReadOnly = True
        Me.txtkWContratadaP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtkWContratadaP.Size = New System.Drawing.Size(66, 21)
        Me.txtkWContratadaP.TabIndex = 37
        Me.txtkWContratadaP.TabStop = False
        Me.txtkWContratadaP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPerdas
        '
        Me.txtPerdas.AcceptsReturn = True
        Me.txtPerdas.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerdas.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPerdas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPerdas.Enabled = False
        Me.txtPerdas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerdas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerdas.Location = New System.Drawing.Point(310, 3)
        Me.txtPerdas.MaxLength = 0
        Me.txtPerdas.Name = "txtPerdas"
        Me.txtPerdas.ReadOnly = True
        Me.txtPerdas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPerdas.Size = New System.Drawing.Size(69, 21)
        Me.txtPerdas.TabIndex = 12
        Me.txtPerdas.TabStop = False
        Me.txtPerdas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDemandaContratadaFP
        '
        Me.lblDemandaContratadaFP.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDemandaContratadaFP.AutoSize = True
        Me.lblDemandaContratadaFP.BackColor = System.Drawing.SystemColors.Control
        Me.lblDemandaContratadaFP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDemandaContratadaFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDemandaContratadaFP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDemandaContratadaFP.Location = New System.Drawing.Point(3, 36)
        Me.lblDemandaContratadaFP.Name = "lblDemandaContratadaFP"
        Me.lblDemandaContratadaFP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDemandaContratadaFP.Size = New System.Drawing.Size(101, 13)
        Me.lblDemandaContratadaFP.TabIndex = 38
        Me.lblDemandaContratadaFP.Text = "Demanda Contr. FP"
        '
        'lblPerdas
        '
        Me.lblPerdas.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPerdas.AutoSize = True
        Me.lblPerdas.BackColor = System.Drawing.SystemColors.Control
        Me.lblPerdas.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerdas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerdas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPerdas.Location = New System.Drawing.Point(259, 7)
        Me.lblPerdas.Name = "lblPerdas"
        Me.lblPerdas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerdas.Size = New System.Drawing.Size(40, 13)
        Me.lblPerdas.TabIndex = 11
        Me.lblPerdas.Text = "Perdas"
        '
        'txtkWContratadaFP
        '
        Me.txtkWContratadaFP.AcceptsReturn = True
        Me.txtkWContratadaFP.BackColor = System.Drawing.SystemColors.Control
        Me.txtkWContratadaFP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtkWContratadaFP.Enabled = False
        Me.txtkWContratadaFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtkWContratadaFP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtkWContratadaFP.Location = New System.Drawing.Point(182, 30)
        Me.txtkWContratadaFP.MaxLength = 0
        Me.txtkWContratadaFP.Name = "txtkWContratadaFP"
        Me.txtkWContratadaFP.ReadOnly = True
        Me.txtkWContratadaFP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtkWContratadaFP.Size = New System.Drawing.Size(66, 21)
        Me.txtkWContratadaFP.TabIndex = 38
        Me.txtkWContratadaFP.TabStop = False
        Me.txtkWContratadaFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tlpLinhaIII
        '
        Me.tlpLinhaIII.ColumnCount = 2
        Me.tlpLinhaIII.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpLinhaIII.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpLinhaIII.Controls.Add(Me.grpLeituras, 0, 0)
        Me.tlpLinhaIII.Controls.Add(Me.tlpItensConsumidoresBotoes, 1, 0)
        Me.tlpLinhaIII.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpLinhaIII.Location = New System.Drawing.Point(3, 171)
        Me.tlpLinhaIII.Name = "tlpLinhaIII"
        Me.tlpLinhaIII.RowCount = 1
        Me.tlpLinhaIII.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpLinhaIII.Size = New System.Drawing.Size(1148, 496)
        Me.tlpLinhaIII.TabIndex = 3
        '
        'grpLeituras
        '
        Me.grpLeituras.Controls.Add(Me.tabLeituras)
        Me.grpLeituras.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpLeituras.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.grpLeituras.Location = New System.Drawing.Point(3, 0)
        Me.grpLeituras.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.grpLeituras.Name = "grpLeituras"
        Me.grpLeituras.Size = New System.Drawing.Size(510, 493)
        Me.grpLeituras.TabIndex = 0
        Me.grpLeituras.TabStop = False
        Me.grpLeituras.Text = "Leituras"
        '
        'tabLeituras
        '
        Me.tabLeituras.Controls.Add(Me.pageConsumos)
        Me.tabLeituras.Controls.Add(Me.pageCCEE)
        Me.tabLeituras.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabLeituras.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabLeituras.Location = New System.Drawing.Point(3, 17)
        Me.tabLeituras.Name = "tabLeituras"
        Me.tabLeituras.SelectedIndex = 0
        Me.tabLeituras.Size = New System.Drawing.Size(504, 473)
        Me.tabLeituras.TabIndex = 0
        Me.tabLeituras.TabStop = False
        '
        'pageConsumos
        '
        Me.pageConsumos.AutoScroll = True
        Me.pageConsumos.BackColor = System.Drawing.SystemColors.Control
        Me.pageConsumos.Controls.Add(Me.grpHorosazonal)
        Me.pageConsumos.Location = New System.Drawing.Point(4, 22)
        Me.pageConsumos.Name = "pageConsumos"
        Me.pageConsumos.Padding = New System.Windows.Forms.Padding(3)
        Me.pageConsumos.Size = New System.Drawing.Size(496, 447)
        Me.pageConsumos.TabIndex = 0
        Me.pageConsumos.Text = "Horosazonal"
        '
        'grpHorosazonal
        '
        Me.grpHorosazonal.Controls.Add(Me.panelConsumos)
        Me.grpHorosazonal.Controls.Add(Me.lblPeriodoTeste)
        Me.grpHorosazonal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpHorosazonal.Location = New System.Drawing.Point(3, 3)
        Me.grpHorosazonal.Name = "grpHorosazonal"
        Me.grpHorosazonal.Size = New System.Drawing.Size(490, 441)
        Me.grpHorosazonal.TabIndex = 0
        Me.grpHorosazonal.TabStop = False
        '
        'panelConsumos
        '
        Me.panelConsumos.AutoScroll = True
        Me.panelConsumos.Controls.Add(Me.grpAutoProdutor)
        Me.panelConsumos.Controls.Add(Me.grpHorosazonalParcialmenteCativo)
        Me.panelConsumos.Controls.Add(Me.grpHorosazonalKVAr)
        Me.panelConsumos.Controls.Add(Me.grpHorosazonalKVArh)
        Me.panelConsumos.Controls.Add(Me.grpHorosazonalkW)
        Me.panelConsumos.Controls.Add(Me.grpHorosazonalSCEE)
        Me.panelConsumos.Controls.Add(Me.grpHorosazonalkWh)
        Me.panelConsumos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelConsumos.Location = New System.Drawing.Point(3, 17)
        Me.panelConsumos.Margin = New System.Windows.Forms.Padding(0)
        Me.panelConsumos.Name = "panelConsumos"
        Me.panelConsumos.Size = New System.Drawing.Size(484, 421)
        Me.panelConsumos.TabIndex = 36
        '
        'grpAutoProdutor
        '
        Me.grpAutoProdutor.Controls.Add(Me.tlpAutoProdutor)
        Me.grpAutoProdutor.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpAutoProdutor.Location = New System.Drawing.Point(0, 423)
        Me.grpAutoProdutor.Name = "grpAutoProdutor"
        Me.grpAutoProdutor.Size = New System.Drawing.Size(467, 95)
        Me.grpAutoProdutor.TabIndex = 13
        Me.grpAutoProdutor.TabStop = False
        Me.grpAutoProdutor.Text = "Autoprodutor"
        '
        'tlpAutoProdutor
        '
        Me.tlpAutoProdutor.ColumnCount = 5
        Me.tlpAutoProdutor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpAutoProdutor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpAutoProdutor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpAutoProdutor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpAutoProdutor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpAutoProdutor.Controls.Add(Me.lblReferenciaAutoProducao, 0, 0)
        Me.tlpAutoProdutor.Controls.Add(Me.txtQtdGeracao, 4, 0)
        Me.tlpAutoProdutor.Controls.Add(Me.lblAutoprodutorGeracao, 3, 0)
        Me.tlpAutoProdutor.Controls.Add(Me.txtReferenciaAutoprodutor, 1, 0)
        Me.tlpAutoProdutor.Controls.Add(Me.lblConsumoPontaReferenciaAnteriorAP, 0, 1)
        Me.tlpAutoProdutor.Controls.Add(Me.lblConsumoForaPontaReferenciaAnteriorAP, 3, 1)
        Me.tlpAutoProdutor.Controls.Add(Me.txtConsumoPontaReferenciaAnteriorAP, 1, 1)
        Me.tlpAutoProdutor.Controls.Add(Me.txtConsumoForaPontaReferenciaAnteriorAP, 4, 1)
        Me.tlpAutoProdutor.Controls.Add(Me.grpAlocacaoAutoProdutor, 0, 2)
        Me.tlpAutoProdutor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAutoProdutor.Location = New System.Drawing.Point(3, 17)
        Me.tlpAutoProdutor.Name = "tlpAutoProdutor"
        Me.tlpAutoProdutor.RowCount = 3
        Me.tlpAutoProdutor.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAutoProdutor.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpAutoProdutor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpAutoProdutor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpAutoProdutor.Size = New System.Drawing.Size(461, 75)
        Me.tlpAutoProdutor.TabIndex = 0
        '
        'lblReferenciaAutoProducao
        '
        Me.lblReferenciaAutoProducao.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblReferenciaAutoProducao.AutoSize = True
        Me.lblReferenciaAutoProducao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferenciaAutoProducao.Location = New System.Drawing.Point(26, 7)
        Me.lblReferenciaAutoProducao.Name = "lblReferenciaAutoProducao"
        Me.lblReferenciaAutoProducao.Size = New System.Drawing.Size(63, 13)
        Me.lblReferenciaAutoProducao.TabIndex = 1
        Me.lblReferenciaAutoProducao.Text = "Referência:"
        '
        'txtQtdGeracao
        '
        Me.txtQtdGeracao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtQtdGeracao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtQtdGeracao.Location = New System.Drawing.Point(369, 3)
        Me.txtQtdGeracao.Name = "txtQtdGeracao"
        Me.txtQtdGeracao.Size = New System.Drawing.Size(89, 20)
        Me.txtQtdGeracao.TabIndex = 4
        Me.txtQtdGeracao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAutoprodutorGeracao
        '
        Me.lblAutoprodutorGeracao.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblAutoprodutorGeracao.AutoSize = True
        Me.lblAutoprodutorGeracao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAutoprodutorGeracao.Location = New System.Drawing.Point(229, 7)
        Me.lblAutoprodutorGeracao.Name = "lblAutoprodutorGeracao"
        Me.lblAutoprodutorGeracao.Size = New System.Drawing.Size(134, 13)
        Me.lblAutoprodutorGeracao.TabIndex = 3
        Me.lblAutoprodutorGeracao.Text = "Alocação Geração Própria:"
        '
        'txtReferenciaAutoprodutor
        '
        Me.txtReferenciaAutoprodutor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReferenciaAutoprodutor.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtReferenciaAutoprodutor.Location = New System.Drawing.Point(94, 3)
        Me.txtReferenciaAutoprodutor.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.txtReferenciaAutoprodutor.Name = "txtReferenciaAutoprodutor"
        Me.txtReferenciaAutoprodutor.Size = New System.Drawing.Size(91, 22)
        Me.txtReferenciaAutoprodutor.TabIndex = 5
        '
        'lblConsumoPontaReferenciaAnteriorAP
        '
        Me.lblConsumoPontaReferenciaAnteriorAP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsumoPontaReferenciaAnteriorAP.AutoSize = True
        Me.lblConsumoPontaReferenciaAnteriorAP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblConsumoPontaReferenciaAnteriorAP.Location = New System.Drawing.Point(3, 34)
        Me.lblConsumoPontaReferenciaAnteriorAP.Name = "lblConsumoPontaReferenciaAnteriorAP"
        Me.lblConsumoPontaReferenciaAnteriorAP.Size = New System.Drawing.Size(86, 13)
        Me.lblConsumoPontaReferenciaAnteriorAP.TabIndex = 6
        Me.lblConsumoPontaReferenciaAnteriorAP.Text = "Consumo Ponta:"
        '
        'lblConsumoForaPontaReferenciaAnteriorAP
        '
        Me.lblConsumoForaPontaReferenciaAnteriorAP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsumoForaPontaReferenciaAnteriorAP.AutoSize = True
        Me.lblConsumoForaPontaReferenciaAnteriorAP.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblConsumoForaPontaReferenciaAnteriorAP.Location = New System.Drawing.Point(252, 34)
        Me.lblConsumoForaPontaReferenciaAnteriorAP.Name = "lblConsumoForaPontaReferenciaAnteriorAP"
        Me.lblConsumoForaPontaReferenciaAnteriorAP.Size = New System.Drawing.Size(111, 13)
        Me.lblConsumoForaPontaReferenciaAnteriorAP.TabIndex = 7
        Me.lblConsumoForaPontaReferenciaAnteriorAP.Text = "Consumo Fora Ponta:"
        '
        'txtConsumoPontaReferenciaAnteriorAP
        '
        Me.txtConsumoPontaReferenciaAnteriorAP.Enabled = False
        Me.txtConsumoPontaReferenciaAnteriorAP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtConsumoPontaReferenciaAnteriorAP.Location = New System.Drawing.Point(95, 31)
        Me.txtConsumoPontaReferenciaAnteriorAP.Name = "txtConsumoPontaReferenciaAnteriorAP"
        Me.txtConsumoPontaReferenciaAnteriorAP.Size = New System.Drawing.Size(89, 20)
        Me.txtConsumoPontaReferenciaAnteriorAP.TabIndex = 8
        Me.txtConsumoPontaReferenciaAnteriorAP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConsumoForaPontaReferenciaAnteriorAP
        '
        Me.txtConsumoForaPontaReferenciaAnteriorAP.Enabled = False
        Me.txtConsumoForaPontaReferenciaAnteriorAP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtConsumoForaPontaReferenciaAnteriorAP.Location = New System.Drawing.Point(369, 31)
        Me.txtConsumoForaPontaReferenciaAnteriorAP.Name = "txtConsumoForaPontaReferenciaAnteriorAP"
        Me.txtConsumoForaPontaReferenciaAnteriorAP.Size = New System.Drawing.Size(89, 20)
        Me.txtConsumoForaPontaReferenciaAnteriorAP.TabIndex = 9
        Me.txtConsumoForaPontaReferenciaAnteriorAP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpAlocacaoAutoProdutor
        '
        Me.tlpAutoProdutor.SetColumnSpan(Me.grpAlocacaoAutoProdutor, 5)
        Me.grpAlocacaoAutoProdutor.Controls.Add(Me.btnAddGeracao)
        Me.grpAlocacaoAutoProdutor.Controls.Add(Me.dgvGeracao)
        Me.grpAlocacaoAutoProdutor.Controls.Add(Me.chkAlocarMesesAnteriores)
        Me.grpAlocacaoAutoProdutor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAlocacaoAutoProdutor.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.grpAlocacaoAutoProdutor.Location = New System.Drawing.Point(3, 57)
        Me.grpAlocacaoAutoProdutor.Name = "grpAlocacaoAutoProdutor"
        Me.grpAlocacaoAutoProdutor.Size = New System.Drawing.Size(455, 15)
        Me.grpAlocacaoAutoProdutor.TabIndex = 10
        Me.grpAlocacaoAutoProdutor.TabStop = False
        Me.grpAlocacaoAutoProdutor.Text = "     Alocar Geração de Outras Referências"
        '
        'btnAddGeracao
        '
        Me.btnAddGeracao.FlatAppearance.BorderSize = 0
        Me.btnAddGeracao.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddGeracao.Image = My.Resources.Resources.add1
        Me.btnAddGeracao.Location = New System.Drawing.Point(427, 0)
        Me.btnAddGeracao.Name = "btnAddGeracao"
        Me.btnAddGeracao.Size = New System.Drawing.Size(15, 15)
        Me.btnAddGeracao.TabIndex = 2
        Me.btnAddGeracao.UseVisualStyleBackColor = True
        Me.btnAddGeracao.Visible = False
        '
        'dgvGeracao
        '
        Me.dgvGeracao.AllowUserToAddRows = False
        Me.dgvGeracao.AllowUserToDeleteRows = False
        Me.dgvGeracao.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.dgvGeracao.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvGeracao.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvGeracao.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvGeracao.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvGeracao.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgvGeracao.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dgvGeracao.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGeracao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvGeracao.GridColor = System.Drawing.SystemColors.ScrollBar
        Me.dgvGeracao.Location = New System.Drawing.Point(3, 17)
        Me.dgvGeracao.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvGeracao.MultiSelect = False
        Me.dgvGeracao.Name = "dgvGeracao"
        Me.dgvGeracao.ReadOnly = True
        Me.dgvGeracao.RowHeadersVisible = False
        Me.dgvGeracao.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.dgvGeracao.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvGeracao.RowTemplate.Height = 18
        Me.dgvGeracao.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGeracao.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvGeracao.Size = New System.Drawing.Size(449, 0)
        Me.dgvGeracao.TabIndex = 3
        '
        'chkAlocarMesesAnteriores
        '
        Me.chkAlocarMesesAnteriores.AutoSize = True
        Me.chkAlocarMesesAnteriores.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAlocarMesesAnteriores.Location = New System.Drawing.Point(6, 0)
        Me.chkAlocarMesesAnteriores.Name = "chkAlocarMesesAnteriores"
        Me.chkAlocarMesesAnteriores.Size = New System.Drawing.Size(15, 14)
        Me.chkAlocarMesesAnteriores.TabIndex = 1
        Me.chkAlocarMesesAnteriores.UseVisualStyleBackColor = True
        '
        'grpHorosazonalParcialmenteCativo
        '
        Me.grpHorosazonalParcialmenteCativo.Controls.Add(Me.tlpParcialmenteCativo)
        Me.grpHorosazonalParcialmenteCativo.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpHorosazonalParcialmenteCativo.Location = New System.Drawing.Point(0, 375)
        Me.grpHorosazonalParcialmenteCativo.Name = "grpHorosazonalParcialmenteCativo"
        Me.grpHorosazonalParcialmenteCativo.Size = New System.Drawing.Size(467, 48)
        Me.grpHorosazonalParcialmenteCativo.TabIndex = 12
        Me.grpHorosazonalParcialmenteCativo.TabStop = False
        Me.grpHorosazonalParcialmenteCativo.Text = "Parcialmente Cativo"
        '
        'tlpParcialmenteCativo
        '
        Me.tlpParcialmenteCativo.ColumnCount = 5
        Me.tlpParcialmenteCativo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpParcialmenteCativo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpParcialmenteCativo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpParcialmenteCativo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpParcialmenteCativo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpParcialmenteCativo.Controls.Add(Me.lblMWhMedio, 0, 0)
        Me.tlpParcialmenteCativo.Controls.Add(Me.txtMWhMedio, 1, 0)
        Me.tlpParcialmenteCativo.Controls.Add(Me.txtMWhHoras, 4, 0)
        Me.tlpParcialmenteCativo.Controls.Add(Me.lblMWhHoras, 3, 0)
        Me.tlpParcialmenteCativo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpParcialmenteCativo.Location = New System.Drawing.Point(3, 17)
        Me.tlpParcialmenteCativo.Name = "tlpParcialmenteCativo"
        Me.tlpParcialmenteCativo.RowCount = 1
        Me.tlpParcialmenteCativo.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpParcialmenteCativo.Size = New System.Drawing.Size(461, 28)
        Me.tlpParcialmenteCativo.TabIndex = 0
        '
        'lblMWhMedio
        '
        Me.lblMWhMedio.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblMWhMedio.AutoSize = True
        Me.lblMWhMedio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMWhMedio.Location = New System.Drawing.Point(3, 7)
        Me.lblMWhMedio.Name = "lblMWhMedio"
        Me.lblMWhMedio.Size = New System.Drawing.Size(66, 13)
        Me.lblMWhMedio.TabIndex = 1
        Me.lblMWhMedio.Text = "MWh Médio:"
        '
        'txtMWhMedio
        '
        Me.txtMWhMedio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMWhMedio.Location = New System.Drawing.Point(75, 3)
        Me.txtMWhMedio.Name = "txtMWhMedio"
        Me.txtMWhMedio.Size = New System.Drawing.Size(89, 20)
        Me.txtMWhMedio.TabIndex = 2
        Me.txtMWhMedio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMWhHoras
        '
        Me.txtMWhHoras.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtMWhHoras.Location = New System.Drawing.Point(369, 3)
        Me.txtMWhHoras.Name = "txtMWhHoras"
        Me.txtMWhHoras.Size = New System.Drawing.Size(89, 20)
        Me.txtMWhHoras.TabIndex = 4
        Me.txtMWhHoras.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMWhHoras
        '
        Me.lblMWhHoras.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblMWhHoras.AutoSize = True
        Me.lblMWhHoras.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMWhHoras.Location = New System.Drawing.Point(273, 7)
        Me.lblMWhHoras.Name = "lblMWhHoras"
        Me.lblMWhHoras.Size = New System.Drawing.Size(90, 13)
        Me.lblMWhHoras.TabIndex = 3
        Me.lblMWhHoras.Text = "MWh Méd/Horas:"
        '
        'grpHorosazonalKVAr
        '
        Me.grpHorosazonalKVAr.Controls.Add(Me.lblResiduoAux4)
        Me.grpHorosazonalKVAr.Controls.Add(Me.tlpDemandaReativa)
        Me.grpHorosazonalKVAr.Controls.Add(Me.lblConsumoAux4)
        Me.grpHorosazonalKVAr.Controls.Add(Me.lblAtualAux4)
        Me.grpHorosazonalKVAr.Controls.Add(Me.lblAnteriorAux4)
        Me.grpHorosazonalKVAr.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpHorosazonalKVAr.Location = New System.Drawing.Point(0, 300)
        Me.grpHorosazonalKVAr.Name = "grpHorosazonalKVAr"
        Me.grpHorosazonalKVAr.Size = New System.Drawing.Size(467, 75)
        Me.grpHorosazonalKVAr.TabIndex = 11
        Me.grpHorosazonalKVAr.TabStop = False
        Me.grpHorosazonalKVAr.Text = "KVAr"
        '
        'lblResiduoAux4
        '
        Me.lblResiduoAux4.AutoSize = True
        Me.lblResiduoAux4.Location = New System.Drawing.Point(290, 0)
        Me.lblResiduoAux4.Name = "lblResiduoAux4"
        Me.lblResiduoAux4.Size = New System.Drawing.Size(52, 13)
        Me.lblResiduoAux4.TabIndex = 44
        Me.lblResiduoAux4.Text = "Residuo"
        '
        'tlpDemandaReativa
        '
        Me.tlpDemandaReativa.ColumnCount = 5
        Me.tlpDemandaReativa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpDemandaReativa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpDemandaReativa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpDemandaReativa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpDemandaReativa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 103.0!))
        Me.tlpDemandaReativa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpDemandaReativa.Controls.Add(Me.txtResiduoDemandaReativaFP, 3, 1)
        Me.tlpDemandaReativa.Controls.Add(Me.lblDemandaReativoP, 0, 0)
        Me.tlpDemandaReativa.Controls.Add(Me.txtResiduoDemandaReativaP, 3, 0)
        Me.tlpDemandaReativa.Controls.Add(Me.txtDemandaReativaAnteriorP, 1, 0)
        Me.tlpDemandaReativa.Controls.Add(Me.txtDemandaReativaAtualP, 2, 0)
        Me.tlpDemandaReativa.Controls.Add(Me.lblDemandaReativoFP, 0, 1)
        Me.tlpDemandaReativa.Controls.Add(Me.txtDemandaReativaAtualFP, 2, 1)
        Me.tlpDemandaReativa.Controls.Add(Me.txtDemandaReativaAnteriorFP, 1, 1)
        Me.tlpDemandaReativa.Controls.Add(Me.txtDemandaReativaP, 4, 0)
        Me.tlpDemandaReativa.Controls.Add(Me.txtDemandaReativaFP, 4, 1)
        Me.tlpDemandaReativa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDemandaReativa.Location = New System.Drawing.Point(3, 17)
        Me.tlpDemandaReativa.Name = "tlpDemandaReativa"
        Me.tlpDemandaReativa.RowCount = 2
        Me.tlpDemandaReativa.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpDemandaReativa.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpDemandaReativa.Size = New System.Drawing.Size(461, 55)
        Me.tlpDemandaReativa.TabIndex = 0
        '
        'txtResiduoDemandaReativaFP
        '
        Me.txtResiduoDemandaReativaFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtResiduoDemandaReativaFP.Location = New System.Drawing.Point(265, 29)
        Me.txtResiduoDemandaReativaFP.Name = "txtResiduoDemandaReativaFP"
        Me.txtResiduoDemandaReativaFP.Size = New System.Drawing.Size(90, 20)
        Me.txtResiduoDemandaReativaFP.TabIndex = 9
        Me.txtResiduoDemandaReativaFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDemandaReativoP
        '
        Me.lblDemandaReativoP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDemandaReativoP.AutoSize = True
        Me.lblDemandaReativoP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDemandaReativoP.Location = New System.Drawing.Point(28, 6)
        Me.lblDemandaReativoP.Name = "lblDemandaReativoP"
        Me.lblDemandaReativoP.Size = New System.Drawing.Size(39, 13)
        Me.lblDemandaReativoP.TabIndex = 1
        Me.lblDemandaReativoP.Text = "Ponta:"
        '
        'txtResiduoDemandaReativaP
        '
        Me.txtResiduoDemandaReativaP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtResiduoDemandaReativaP.Location = New System.Drawing.Point(265, 3)
        Me.txtResiduoDemandaReativaP.Name = "txtResiduoDemandaReativaP"
        Me.txtResiduoDemandaReativaP.Size = New System.Drawing.Size(90, 20)
        Me.txtResiduoDemandaReativaP.TabIndex = 4
        Me.txtResiduoDemandaReativaP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDemandaReativaAnteriorP
        '
        Me.txtDemandaReativaAnteriorP.Enabled = False
        Me.txtDemandaReativaAnteriorP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDemandaReativaAnteriorP.Location = New System.Drawing.Point(73, 3)
        Me.txtDemandaReativaAnteriorP.Name = "txtDemandaReativaAnteriorP"
        Me.txtDemandaReativaAnteriorP.ReadOnly = True
        Me.txtDemandaReativaAnteriorP.Size = New System.Drawing.Size(90, 20)
        Me.txtDemandaReativaAnteriorP.TabIndex = 2
        Me.txtDemandaReativaAnteriorP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDemandaReativaAtualP
        '
        Me.txtDemandaReativaAtualP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDemandaReativaAtualP.Location = New System.Drawing.Point(169, 3)
        Me.txtDemandaReativaAtualP.Name = "txtDemandaReativaAtualP"
        Me.txtDemandaReativaAtualP.Size = New System.Drawing.Size(90, 20)
        Me.txtDemandaReativaAtualP.TabIndex = 3
        Me.txtDemandaReativaAtualP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDemandaReativoFP
        '
        Me.lblDemandaReativoFP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDemandaReativoFP.AutoSize = True
        Me.lblDemandaReativoFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDemandaReativoFP.Location = New System.Drawing.Point(3, 34)
        Me.lblDemandaReativoFP.Name = "lblDemandaReativoFP"
        Me.lblDemandaReativoFP.Size = New System.Drawing.Size(64, 13)
        Me.lblDemandaReativoFP.TabIndex = 6
        Me.lblDemandaReativoFP.Text = "Fora Ponta:"
        '
        'txtDemandaReativaAtualFP
        '
        Me.txtDemandaReativaAtualFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDemandaReativaAtualFP.Location = New System.Drawing.Point(169, 29)
        Me.txtDemandaReativaAtualFP.Name = "txtDemandaReativaAtualFP"
        Me.txtDemandaReativaAtualFP.Size = New System.Drawing.Size(90, 20)
        Me.txtDemandaReativaAtualFP.TabIndex = 8
        Me.txtDemandaReativaAtualFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDemandaReativaAnteriorFP
        '
        Me.txtDemandaReativaAnteriorFP.Enabled = False
        Me.txtDemandaReativaAnteriorFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDemandaReativaAnteriorFP.Location = New System.Drawing.Point(73, 29)
        Me.txtDemandaReativaAnteriorFP.Name = "txtDemandaReativaAnteriorFP"
        Me.txtDemandaReativaAnteriorFP.ReadOnly = True
        Me.txtDemandaReativaAnteriorFP.Size = New System.Drawing.Size(90, 20)
        Me.txtDemandaReativaAnteriorFP.TabIndex = 7
        Me.txtDemandaReativaAnteriorFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDemandaReativaP
        '
        Me.txtDemandaReativaP.Enabled = False
        Me.txtDemandaReativaP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDemandaReativaP.Location = New System.Drawing.Point(361, 3)
        Me.txtDemandaReativaP.Name = "txtDemandaReativaP"
        Me.txtDemandaReativaP.ReadOnly = True
        Me.txtDemandaReativaP.Size = New System.Drawing.Size(90, 20)
        Me.txtDemandaReativaP.TabIndex = 5
        Me.txtDemandaReativaP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDemandaReativaFP
        '
        Me.txtDemandaReativaFP.Enabled = False
        Me.txtDemandaReativaFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDemandaReativaFP.Location = New System.Drawing.Point(361, 29)
        Me.txtDemandaReativaFP.Name = "txtDemandaReativaFP"
        Me.txtDemandaReativaFP.ReadOnly = True
        Me.txtDemandaReativaFP.Size = New System.Drawing.Size(90, 20)
        Me.txtDemandaReativaFP.TabIndex = 10
        Me.txtDemandaReativaFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblConsumoAux4
        '
        Me.lblConsumoAux4.AutoSize = True
        Me.lblConsumoAux4.Location = New System.Drawing.Point(383, 0)
        Me.lblConsumoAux4.Name = "lblConsumoAux4"
        Me.lblConsumoAux4.Size = New System.Drawing.Size(59, 13)
        Me.lblConsumoAux4.TabIndex = 39
        Me.lblConsumoAux4.Text = "Consumo"
        '
        'lblAtualAux4
        '
        Me.lblAtualAux4.AutoSize = True
        Me.lblAtualAux4.Location = New System.Drawing.Point(201, 0)
        Me.lblAtualAux4.Name = "lblAtualAux4"
        Me.lblAtualAux4.Size = New System.Drawing.Size(37, 13)
        Me.lblAtualAux4.TabIndex = 43
        Me.lblAtualAux4.Text = "Atual"
        '
        'lblAnteriorAux4
        '
        Me.lblAnteriorAux4.AutoSize = True
        Me.lblAnteriorAux4.Location = New System.Drawing.Point(97, 0)
        Me.lblAnteriorAux4.Name = "lblAnteriorAux4"
        Me.lblAnteriorAux4.Size = New System.Drawing.Size(54, 13)
        Me.lblAnteriorAux4.TabIndex = 40
        Me.lblAnteriorAux4.Text = "Anterior"
        '
        'grpHorosazonalKVArh
        '
        Me.grpHorosazonalKVArh.Controls.Add(Me.lblResiduoAux3)
        Me.grpHorosazonalKVArh.Controls.Add(Me.tlpHorosazonalKVArh)
        Me.grpHorosazonalKVArh.Controls.Add(Me.lblConsumoAux3)
        Me.grpHorosazonalKVArh.Controls.Add(Me.lblAtualAux3)
        Me.grpHorosazonalKVArh.Controls.Add(Me.lblAnteriorAux3)
        Me.grpHorosazonalKVArh.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpHorosazonalKVArh.Location = New System.Drawing.Point(0, 225)
        Me.grpHorosazonalKVArh.Name = "grpHorosazonalKVArh"
        Me.grpHorosazonalKVArh.Size = New System.Drawing.Size(467, 75)
        Me.grpHorosazonalKVArh.TabIndex = 10
        Me.grpHorosazonalKVArh.TabStop = False
        Me.grpHorosazonalKVArh.Text = "KVArh"
        '
        'lblResiduoAux3
        '
        Me.lblResiduoAux3.AutoSize = True
        Me.lblResiduoAux3.Location = New System.Drawing.Point(290, 0)
        Me.lblResiduoAux3.Name = "lblResiduoAux3"
        Me.lblResiduoAux3.Size = New System.Drawing.Size(52, 13)
        Me.lblResiduoAux3.TabIndex = 44
        Me.lblResiduoAux3.Text = "Residuo"
        '
        'tlpHorosazonalKVArh
        '
        Me.tlpHorosazonalKVArh.ColumnCount = 5
        Me.tlpHorosazonalKVArh.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpHorosazonalKVArh.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpHorosazonalKVArh.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpHorosazonalKVArh.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tlpHorosazonalKVArh.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 103.0!))
        Me.tlpHorosazonalKVArh.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpHorosazonalKVArh.Controls.Add(Me.txtResiduoConsumoReativoFP, 3, 1)
        Me.tlpHorosazonalKVArh.Controls.Add(Me.lblConsumoReativoP, 0, 0)
        Me.tlpHorosazonalKVArh.Controls.Add(Me.txtResiduoConsumoReativoP, 3, 0)
        Me.tlpHorosazonalKVArh.Controls.Add(Me.txtConsumoReativoAnteriorP, 1, 0)
        Me.tlpHorosazonalKVArh.Controls.Add(Me.txtConsumoReativoAtualP, 2, 0)
        Me.tlpHorosazonalKVArh.Controls.Add(Me.lvlReativoFP, 0, 1)
        Me.tlpHorosazonalKVArh.Controls.Add(Me.txtConsumoReativoAtualFP, 2, 1)
        Me.tlpHorosazonalKVArh.Controls.Add(Me.txtConsumoReativoAnteriorFP, 1, 1)
        Me.tlpHorosazonalKVArh.Controls.Add(Me.txtConsumoReativoP, 4, 0)
        Me.tlpHorosazonalKVArh.Controls.Add(Me.txtConsumoReativoFP, 4, 1)
        Me.tlpHorosazonalKVArh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpHorosazonalKVArh.Location = New System.Drawing.Point(3, 17)
        Me.tlpHorosazonalKVArh.Name = "tlpHorosazonalKVArh"
        Me.tlpHorosazonalKVArh.RowCount = 2
        Me.tlpHorosazonalKVArh.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpHorosazonalKVArh.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpHorosazonalKVArh.Size = New System.Drawing.Size(461, 55)
        Me.tlpHorosazonalKVArh.TabIndex = 0
        '
        'txtResiduoConsumoReativoFP
        '
        Me.txtResiduoConsumoReativoFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtResiduoConsumoReativoFP.Location = New System.Drawing.Point(265, 29)
        Me.txtResiduoConsumoReativoFP.Name = "txtResiduoConsumoReativoFP"
        Me.txtResiduoConsumoReativoFP.Size = New System.Drawing.Size(90, 20)
        Me.txtResiduoConsumoReativoFP.TabIndex = 9
        Me.txtResiduoConsumoReativoFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblConsumoReativoP
        '
        Me.lblConsumoReativoP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsumoReativoP.AutoSize = True
        Me.lblConsumoReativoP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsumoReativoP.Location = New System.Drawing.Point(28, 6)
        Me.lblConsumoReativoP.Name = "lblConsumoReativoP"
        Me.lblConsumoReativoP.Size = New System.Drawing.Size(39, 13)
        Me.lblConsumoReativoP.TabIndex = 1
        Me.lblConsumoReativoP.Text = "Ponta:"
        '
        'txtResiduoConsumoReativoP
        '
        Me.txtResiduoConsumoReativoP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtResiduoConsumoReativoP.Location = New System.Drawing.Point(265, 3)
        Me.txtResiduoConsumoReativoP.Name = "txtResiduoConsumoReativoP"
        Me.txtResiduoConsumoReativoP.Size = New System.Drawing.Size(90, 20)
        Me.txtResiduoConsumoReativoP.TabIndex = 4
        Me.txtResiduoConsumoReativoP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConsumoReativoAnteriorP
        '
        Me.txtConsumoReativoAnteriorP.Enabled = False
        Me.txtConsumoReativoAnteriorP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtConsumoReativoAnteriorP.Location = New System.Drawing.Point(73, 3)
        Me.txtConsumoReativoAnteriorP.Name = "txtConsumoReativoAnteriorP"
        Me.txtConsumoReativoAnteriorP.ReadOnly = True
        Me.txtConsumoReativoAnteriorP.Size = New System.Drawing.Size(90, 20)
        Me.txtConsumoReativoAnteriorP.TabIndex = 2
        Me.txtConsumoReativoAnteriorP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConsumoReativoAtualP
        '
        Me.txtConsumoReativoAtualP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtConsumoReativoAtualP.Location = New System.Drawing.Point(169, 3)
        Me.txtConsumoReativoAtualP.Name = "txtConsumoReativoAtualP"
        Me.txtConsumoReativoAtualP.Size = New System.Drawing.Size(90, 20)
        Me.txtConsumoReativoAtualP.TabIndex = 3
        Me.txtConsumoReativoAtualP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lvlReativoFP
        '
        Me.lvlReativoFP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lvlReativoFP.AutoSize = True
        Me.lvlReativoFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvlReativoFP.Location = New System.Drawing.Point(3, 34)
        Me.lvlReativoFP.Name = "lvlReativoFP"
        Me.lvlReativoFP.Size = New System.Drawing.Size(64, 13)
        Me.lvlReativoFP.TabIndex = 6
        Me.lvlReativoFP.Text = "Fora Ponta:"
        '
        'txtConsumoReativoAtualFP
        '
        Me.txtConsumoReativoAtualFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtConsumoReativoAtualFP.Location = New System.Drawing.Point(169, 29)
        Me.txtConsumoReativoAtualFP.Name = "txtConsumoReativoAtualFP"
        Me.txtConsumoReativoAtualFP.Size = New System.Drawing.Size(90, 20)
        Me.txtConsumoReativoAtualFP.TabIndex = 8
        Me.txtConsumoReativoAtualFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConsumoReativoAnteriorFP
        '
        Me.txtConsumoReativoAnteriorFP.Enabled = False
        Me.txtConsumoReativoAnteriorFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtConsumoReativoAnteriorFP.Location = New System.Drawing.Point(73, 29)
        Me.txtConsumoReativoAnteriorFP.Name = "txtConsumoReativoAnteriorFP"
        Me.txtConsumoReativoAnteriorFP.ReadOnly = True
        Me.txtConsumoReativoAnteriorFP.Size = New System.Drawing.Size(90, 20)
        Me.txtConsumoReativoAnteriorFP.TabIndex = 7
        Me.txtConsumoReativoAnteriorFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConsumoReativoP
        '
        Me.txtConsumoReativoP.Enabled = False
        Me.txtConsumoReativoP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtConsumoReativoP.Location = New System.Drawing.Point(361, 3)
        Me.txtConsumoReativoP.Name = "txtConsumoReativoP"
        Me.txtConsumoReativoP.ReadOnly = True
        Me.txtConsumoReativoP.Size = New System.Drawing.Size(90, 20)
        Me.txtConsumoReativoP.TabIndex = 5
        Me.txtConsumoReativoP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConsumoReativoFP
        '
        Me.txtConsumoReativoFP.Enabled = False
        Me.txtConsumoReativoFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtConsumoReativoFP.Location = New System.Drawing.Point(361, 29)
        Me.txtConsumoReativoFP.Name = "txtConsumoReativoFP"
        Me.txtConsumoReativoFP.ReadOnly = True
        Me.txtConsumoReativoFP.Size = New System.Drawing.Size(90, 20)
        Me.txtConsumoReativoFP.TabIndex = 10
        Me.txtConsumoReativoFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblConsumoAux3
        '
        Me.lblConsumoAux3.AutoSize = True
        Me.lblConsumoAux3.Location = New System.Drawing.Point(383, 0)
        Me.lblConsumoAux3.Name = "lblConsumoAux3"
        Me.lblConsumoAux3.Size = New System.Drawing.Size(59, 13)
        Me.lblConsumoAux3.TabIndex = 39
        Me.lblConsumoAux3.Text = "Consumo"
        '
        'lblAtualAux3
        '
        Me.lblAtualAux3.AutoSize = True
        Me.lblAtualAux3.Location = New System.Drawing.Point(201, 0)
        Me.lblAtualAux3.Name = "lblAtualAux3"
        Me.lblAtualAux3.Size = New System.Drawing.Size(37, 13)
        Me.lblAtualAux3.TabIndex = 43
        Me.lblAtualAux3.Text = "Atual"
        '
        'lblAnteriorAux3
        '
        Me.lblAnteriorAux3.AutoSize = True
        Me.lblAnteriorAux3.Location = New System.Drawing.Point(97, 0)
        Me.lblAnteriorAux3.Name = "lblAnteriorAux3"
        Me.lblAnteriorAux3.Size = New System.Drawing.Size(54, 13)
        Me.lblAnteriorAux3.TabIndex = 40
        Me.lblAnteriorAux3.Text = "Anterior"
        '
        'grpHorosazonalkW
        '
        Me.grpHorosazonalkW.Controls.Add(Me.lblConsumoAux2)
        Me.grpHorosazonalkW.Controls.Add(Me.lblResiduoAux2)
        Me.grpHorosazonalkW.Controls.Add(Me.lblAnteriorAux2)
        Me.grpHorosazonalkW.Controls.Add(Me.lblAtualAux2)
        Me.grpHorosazonalkW.Controls.Add(Me.tlpHorosazonalkW)
        Me.grpHorosazonalkW.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpHorosazonalkW.Location = New System.Drawing.Point(0, 150)
        Me.grpHorosazonalkW.Name = "grpHorosazonalkW"
        Me.grpHorosazonalkW.Size = New System.Drawing.Size(467, 75)
        Me.grpHorosazonalkW.TabIndex = 9
        Me.grpHorosazonalkW.TabStop = False
        Me.grpHorosazonalkW.Text = "kW"
        '
        'lblConsumoAux2
        '
        Me.lblConsumoAux2.AutoSize = True
        Me.lblConsumoAux2.Location = New System.Drawing.Point(383, 0)
        Me.lblConsumoAux2.Name = "lblConsumoAux2"
        Me.lblConsumoAux2.Size = New System.Drawing.Size(59, 13)
        Me.lblConsumoAux2.TabIndex = 0
        Me.lblConsumoAux2.Text = "Consumo"
        '
    End Sub

#End Region

End Class
