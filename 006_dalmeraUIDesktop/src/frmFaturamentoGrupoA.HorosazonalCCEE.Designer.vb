Partial Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        'lblResiduoAux2
        '
        Me.lblResiduoAux2.AutoSize = True
        Me.lblResiduoAux2.Location = New System.Drawing.Point(290, 0)
        Me.lblResiduoAux2.Name = "lblResiduoAux2"
        Me.lblResiduoAux2.Size = New System.Drawing.Size(52, 13)
        Me.lblResiduoAux2.TabIndex = 0
        Me.lblResiduoAux2.Text = "Residuo"
        '
        'lblAnteriorAux2
        '
        Me.lblAnteriorAux2.AutoSize = True
        Me.lblAnteriorAux2.Location = New System.Drawing.Point(97, 0)
        Me.lblAnteriorAux2.Name = "lblAnteriorAux2"
        Me.lblAnteriorAux2.Size = New System.Drawing.Size(54, 13)
        Me.lblAnteriorAux2.TabIndex = 0
        Me.lblAnteriorAux2.Text = "Anterior"
        '
        'lblAtualAux2
        '
        Me.lblAtualAux2.AutoSize = True
        Me.lblAtualAux2.Location = New System.Drawing.Point(201, 0)
        Me.lblAtualAux2.Name = "lblAtualAux2"
        Me.lblAtualAux2.Size = New System.Drawing.Size(37, 13)
        Me.lblAtualAux2.TabIndex = 0
        Me.lblAtualAux2.Text = "Atual"
        '
        'tlpHorosazonalkW
        '
        Me.tlpHorosazonalkW.ColumnCount = 5
        Me.tlpHorosazonalkW.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHorosazonalkW.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHorosazonalkW.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHorosazonalkW.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHorosazonalkW.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpHorosazonalkW.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpHorosazonalkW.Controls.Add(Me.lblDemandaP, 0, 0)
        Me.tlpHorosazonalkW.Controls.Add(Me.txtDemandaAnteriorP, 1, 0)
        Me.tlpHorosazonalkW.Controls.Add(Me.txtResiduoDemandaFP, 3, 1)
        Me.tlpHorosazonalkW.Controls.Add(Me.txtResiduoDemandaP, 3, 0)
        Me.tlpHorosazonalkW.Controls.Add(Me.txtDemandaAtualP, 2, 0)
        Me.tlpHorosazonalkW.Controls.Add(Me.lblDemandaFP, 0, 1)
        Me.tlpHorosazonalkW.Controls.Add(Me.txtDemandaAtualFP, 2, 1)
        Me.tlpHorosazonalkW.Controls.Add(Me.txtDemandaAnteriorFP, 1, 1)
        Me.tlpHorosazonalkW.Controls.Add(Me.txtDemandaP, 4, 0)
        Me.tlpHorosazonalkW.Controls.Add(Me.txtDemandaFP, 4, 1)
        Me.tlpHorosazonalkW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpHorosazonalkW.Location = New System.Drawing.Point(3, 17)
        Me.tlpHorosazonalkW.Name = "tlpHorosazonalkW"
        Me.tlpHorosazonalkW.RowCount = 2
        Me.tlpHorosazonalkW.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpHorosazonalkW.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpHorosazonalkW.Size = New System.Drawing.Size(461, 55)
        Me.tlpHorosazonalkW.TabIndex = 0
        '
        'lblDemandaP
        '
        Me.lblDemandaP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDemandaP.AutoSize = True
        Me.lblDemandaP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDemandaP.Location = New System.Drawing.Point(28, 6)
        Me.lblDemandaP.Name = "lblDemandaP"
        Me.lblDemandaP.Size = New System.Drawing.Size(39, 13)
        Me.lblDemandaP.TabIndex = 1
        Me.lblDemandaP.Text = "Ponta:"
        '
        'txtDemandaAnteriorP
        '
        Me.txtDemandaAnteriorP.Enabled = False
        Me.txtDemandaAnteriorP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDemandaAnteriorP.Location = New System.Drawing.Point(73, 3)
        Me.txtDemandaAnteriorP.Name = "txtDemandaAnteriorP"
        Me.txtDemandaAnteriorP.ReadOnly = True
        Me.txtDemandaAnteriorP.Size = New System.Drawing.Size(90, 20)
        Me.txtDemandaAnteriorP.TabIndex = 2
        Me.txtDemandaAnteriorP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtResiduoDemandaFP
        '
        Me.txtResiduoDemandaFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtResiduoDemandaFP.Location = New System.Drawing.Point(265, 29)
        Me.txtResiduoDemandaFP.Name = "txtResiduoDemandaFP"
        Me.txtResiduoDemandaFP.Size = New System.Drawing.Size(90, 20)
        Me.txtResiduoDemandaFP.TabIndex = 10
        Me.txtResiduoDemandaFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtResiduoDemandaP
        '
        Me.txtResiduoDemandaP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtResiduoDemandaP.Location = New System.Drawing.Point(265, 3)
        Me.txtResiduoDemandaP.Name = "txtResiduoDemandaP"
        Me.txtResiduoDemandaP.Size = New System.Drawing.Size(90, 20)
        Me.txtResiduoDemandaP.TabIndex = 4
        Me.txtResiduoDemandaP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDemandaAtualP
        '
        Me.txtDemandaAtualP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDemandaAtualP.Location = New System.Drawing.Point(169, 3)
        Me.txtDemandaAtualP.Name = "txtDemandaAtualP"
        Me.txtDemandaAtualP.Size = New System.Drawing.Size(90, 20)
        Me.txtDemandaAtualP.TabIndex = 3
        Me.txtDemandaAtualP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDemandaFP
        '
        Me.lblDemandaFP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDemandaFP.AutoSize = True
        Me.lblDemandaFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDemandaFP.Location = New System.Drawing.Point(3, 34)
        Me.lblDemandaFP.Name = "lblDemandaFP"
        Me.lblDemandaFP.Size = New System.Drawing.Size(64, 13)
        Me.lblDemandaFP.TabIndex = 7
        Me.lblDemandaFP.Text = "Fora Ponta:"
        '
        'txtDemandaAtualFP
        '
        Me.txtDemandaAtualFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDemandaAtualFP.Location = New System.Drawing.Point(169, 29)
        Me.txtDemandaAtualFP.Name = "txtDemandaAtualFP"
        Me.txtDemandaAtualFP.Size = New System.Drawing.Size(90, 20)
        Me.txtDemandaAtualFP.TabIndex = 9
        Me.txtDemandaAtualFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDemandaAnteriorFP
        '
        Me.txtDemandaAnteriorFP.Enabled = False
        Me.txtDemandaAnteriorFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDemandaAnteriorFP.Location = New System.Drawing.Point(73, 29)
        Me.txtDemandaAnteriorFP.Name = "txtDemandaAnteriorFP"
        Me.txtDemandaAnteriorFP.ReadOnly = True
        Me.txtDemandaAnteriorFP.Size = New System.Drawing.Size(90, 20)
        Me.txtDemandaAnteriorFP.TabIndex = 8
        Me.txtDemandaAnteriorFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDemandaP
        '
        Me.txtDemandaP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDemandaP.Enabled = False
        Me.txtDemandaP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDemandaP.Location = New System.Drawing.Point(361, 3)
        Me.txtDemandaP.Name = "txtDemandaP"
        Me.txtDemandaP.ReadOnly = True
        Me.txtDemandaP.Size = New System.Drawing.Size(97, 20)
        Me.txtDemandaP.TabIndex = 5
        Me.txtDemandaP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDemandaFP
        '
        Me.txtDemandaFP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDemandaFP.Enabled = False
        Me.txtDemandaFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDemandaFP.Location = New System.Drawing.Point(361, 29)
        Me.txtDemandaFP.Name = "txtDemandaFP"
        Me.txtDemandaFP.ReadOnly = True
        Me.txtDemandaFP.Size = New System.Drawing.Size(97, 20)
        Me.txtDemandaFP.TabIndex = 11
        Me.txtDemandaFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpHorosazonalSCEE
        '
        Me.grpHorosazonalSCEE.Controls.Add(Me.lblConsumoAux1)
        Me.grpHorosazonalSCEE.Controls.Add(Me.lblResiduoAux1)
        Me.grpHorosazonalSCEE.Controls.Add(Me.lblAtualAux1)
        Me.grpHorosazonalSCEE.Controls.Add(Me.tlpHorosazonalSCEE)
        Me.grpHorosazonalSCEE.Controls.Add(Me.lblAnteriorAux1)
        Me.grpHorosazonalSCEE.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpHorosazonalSCEE.Location = New System.Drawing.Point(0, 75)
        Me.grpHorosazonalSCEE.Name = "grpHorosazonalSCEE"
        Me.grpHorosazonalSCEE.Size = New System.Drawing.Size(467, 75)
        Me.grpHorosazonalSCEE.TabIndex = 8
        Me.grpHorosazonalSCEE.TabStop = False
        Me.grpHorosazonalSCEE.Text = "SCEE"
        '
        'lblConsumoAux1
        '
        Me.lblConsumoAux1.AutoSize = True
        Me.lblConsumoAux1.Location = New System.Drawing.Point(383, 0)
        Me.lblConsumoAux1.Name = "lblConsumoAux1"
        Me.lblConsumoAux1.Size = New System.Drawing.Size(59, 13)
        Me.lblConsumoAux1.TabIndex = 0
        Me.lblConsumoAux1.Text = "Consumo"
        '
        'lblResiduoAux1
        '
        Me.lblResiduoAux1.AutoSize = True
        Me.lblResiduoAux1.Location = New System.Drawing.Point(290, 0)
        Me.lblResiduoAux1.Name = "lblResiduoAux1"
        Me.lblResiduoAux1.Size = New System.Drawing.Size(52, 13)
        Me.lblResiduoAux1.TabIndex = 0
        Me.lblResiduoAux1.Text = "Residuo"
        '
        'lblAtualAux1
        '
        Me.lblAtualAux1.AutoSize = True
        Me.lblAtualAux1.Location = New System.Drawing.Point(201, 0)
        Me.lblAtualAux1.Name = "lblAtualAux1"
        Me.lblAtualAux1.Size = New System.Drawing.Size(37, 13)
        Me.lblAtualAux1.TabIndex = 0
        Me.lblAtualAux1.Text = "Atual"
        '
        'tlpHorosazonalSCEE
        '
        Me.tlpHorosazonalSCEE.ColumnCount = 5
        Me.tlpHorosazonalSCEE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHorosazonalSCEE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHorosazonalSCEE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHorosazonalSCEE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHorosazonalSCEE.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHorosazonalSCEE.Controls.Add(Me.lblInjetadoP, 0, 0)
        Me.tlpHorosazonalSCEE.Controls.Add(Me.txtInjetadoAnteriorP, 1, 0)
        Me.tlpHorosazonalSCEE.Controls.Add(Me.txtInjetadoAtualP, 2, 0)
        Me.tlpHorosazonalSCEE.Controls.Add(Me.lblInjetadoFP, 0, 1)
        Me.tlpHorosazonalSCEE.Controls.Add(Me.txtResiduoInjetadoFP, 3, 1)
        Me.tlpHorosazonalSCEE.Controls.Add(Me.txtInjetadoAtualFP, 2, 1)
        Me.tlpHorosazonalSCEE.Controls.Add(Me.txtResiduoInjetadoP, 3, 0)
        Me.tlpHorosazonalSCEE.Controls.Add(Me.txtInjetadoAnteriorFP, 1, 1)
        Me.tlpHorosazonalSCEE.Controls.Add(Me.txtInjetadoP, 4, 0)
        Me.tlpHorosazonalSCEE.Controls.Add(Me.txtInjetadoFP, 4, 1)
        Me.tlpHorosazonalSCEE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpHorosazonalSCEE.Location = New System.Drawing.Point(3, 17)
        Me.tlpHorosazonalSCEE.Name = "tlpHorosazonalSCEE"
        Me.tlpHorosazonalSCEE.RowCount = 2
        Me.tlpHorosazonalSCEE.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpHorosazonalSCEE.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpHorosazonalSCEE.Size = New System.Drawing.Size(461, 55)
        Me.tlpHorosazonalSCEE.TabIndex = 0
        '
        'lblInjetadoP
        '
        Me.lblInjetadoP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblInjetadoP.AutoSize = True
        Me.lblInjetadoP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInjetadoP.Location = New System.Drawing.Point(28, 6)
        Me.lblInjetadoP.Name = "lblInjetadoP"
        Me.lblInjetadoP.Size = New System.Drawing.Size(39, 13)
        Me.lblInjetadoP.TabIndex = 1
        Me.lblInjetadoP.Text = "Ponta:"
        '
        'txtInjetadoAnteriorP
        '
        Me.txtInjetadoAnteriorP.Enabled = False
        Me.txtInjetadoAnteriorP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInjetadoAnteriorP.Location = New System.Drawing.Point(73, 3)
        Me.txtInjetadoAnteriorP.Name = "txtInjetadoAnteriorP"
        Me.txtInjetadoAnteriorP.ReadOnly = True
        Me.txtInjetadoAnteriorP.Size = New System.Drawing.Size(90, 20)
        Me.txtInjetadoAnteriorP.TabIndex = 2
        Me.txtInjetadoAnteriorP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtInjetadoAtualP
        '
        Me.txtInjetadoAtualP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInjetadoAtualP.Location = New System.Drawing.Point(169, 3)
        Me.txtInjetadoAtualP.Name = "txtInjetadoAtualP"
        Me.txtInjetadoAtualP.Size = New System.Drawing.Size(90, 20)
        Me.txtInjetadoAtualP.TabIndex = 3
        Me.txtInjetadoAtualP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblInjetadoFP
        '
        Me.lblInjetadoFP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblInjetadoFP.AutoSize = True
        Me.lblInjetadoFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInjetadoFP.Location = New System.Drawing.Point(3, 34)
        Me.lblInjetadoFP.Name = "lblInjetadoFP"
        Me.lblInjetadoFP.Size = New System.Drawing.Size(64, 13)
        Me.lblInjetadoFP.TabIndex = 6
        Me.lblInjetadoFP.Text = "Fora Ponta:"
        '
        'txtResiduoInjetadoFP
        '
        Me.txtResiduoInjetadoFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtResiduoInjetadoFP.Location = New System.Drawing.Point(265, 29)
        Me.txtResiduoInjetadoFP.Name = "txtResiduoInjetadoFP"
        Me.txtResiduoInjetadoFP.Size = New System.Drawing.Size(90, 20)
        Me.txtResiduoInjetadoFP.TabIndex = 9
        Me.txtResiduoInjetadoFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtInjetadoAtualFP
        '
        Me.txtInjetadoAtualFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInjetadoAtualFP.Location = New System.Drawing.Point(169, 29)
        Me.txtInjetadoAtualFP.Name = "txtInjetadoAtualFP"
        Me.txtInjetadoAtualFP.Size = New System.Drawing.Size(90, 20)
        Me.txtInjetadoAtualFP.TabIndex = 8
        Me.txtInjetadoAtualFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtResiduoInjetadoP
        '
        Me.txtResiduoInjetadoP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtResiduoInjetadoP.Location = New System.Drawing.Point(265, 3)
        Me.txtResiduoInjetadoP.Name = "txtResiduoInjetadoP"
        Me.txtResiduoInjetadoP.Size = New System.Drawing.Size(90, 20)
        Me.txtResiduoInjetadoP.TabIndex = 4
        Me.txtResiduoInjetadoP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtInjetadoAnteriorFP
        '
        Me.txtInjetadoAnteriorFP.Enabled = False
        Me.txtInjetadoAnteriorFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInjetadoAnteriorFP.Location = New System.Drawing.Point(73, 29)
        Me.txtInjetadoAnteriorFP.Name = "txtInjetadoAnteriorFP"
        Me.txtInjetadoAnteriorFP.ReadOnly = True
        Me.txtInjetadoAnteriorFP.Size = New System.Drawing.Size(90, 20)
        Me.txtInjetadoAnteriorFP.TabIndex = 7
        Me.txtInjetadoAnteriorFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtInjetadoP
        '
        Me.txtInjetadoP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInjetadoP.Enabled = False
        Me.txtInjetadoP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInjetadoP.Location = New System.Drawing.Point(361, 3)
        Me.txtInjetadoP.Name = "txtInjetadoP"
        Me.txtInjetadoP.ReadOnly = True
        Me.txtInjetadoP.Size = New System.Drawing.Size(97, 20)
        Me.txtInjetadoP.TabIndex = 5
        Me.txtInjetadoP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtInjetadoFP
        '
        Me.txtInjetadoFP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInjetadoFP.Enabled = False
        Me.txtInjetadoFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtInjetadoFP.Location = New System.Drawing.Point(361, 29)
        Me.txtInjetadoFP.Name = "txtInjetadoFP"
        Me.txtInjetadoFP.ReadOnly = True
        Me.txtInjetadoFP.Size = New System.Drawing.Size(97, 20)
        Me.txtInjetadoFP.TabIndex = 10
        Me.txtInjetadoFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAnteriorAux1
        '
        Me.lblAnteriorAux1.AutoSize = True
        Me.lblAnteriorAux1.Location = New System.Drawing.Point(97, 0)
        Me.lblAnteriorAux1.Name = "lblAnteriorAux1"
        Me.lblAnteriorAux1.Size = New System.Drawing.Size(54, 13)
        Me.lblAnteriorAux1.TabIndex = 0
        Me.lblAnteriorAux1.Text = "Anterior"
        '
        'grpHorosazonalkWh
        '
        Me.grpHorosazonalkWh.Controls.Add(Me.lblResiduoAux0)
        Me.grpHorosazonalkWh.Controls.Add(Me.tlpHorosazonalkWh)
        Me.grpHorosazonalkWh.Controls.Add(Me.lblConsumoAux0)
        Me.grpHorosazonalkWh.Controls.Add(Me.lblAnteriorAux0)
        Me.grpHorosazonalkWh.Controls.Add(Me.lblAtualAux0)
        Me.grpHorosazonalkWh.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpHorosazonalkWh.Location = New System.Drawing.Point(0, 0)
        Me.grpHorosazonalkWh.Name = "grpHorosazonalkWh"
        Me.grpHorosazonalkWh.Size = New System.Drawing.Size(467, 75)
        Me.grpHorosazonalkWh.TabIndex = 7
        Me.grpHorosazonalkWh.TabStop = False
        Me.grpHorosazonalkWh.Text = "kWh"
        '
        'lblResiduoAux0
        '
        Me.lblResiduoAux0.AutoSize = True
        Me.lblResiduoAux0.Location = New System.Drawing.Point(290, 0)
        Me.lblResiduoAux0.Name = "lblResiduoAux0"
        Me.lblResiduoAux0.Size = New System.Drawing.Size(52, 13)
        Me.lblResiduoAux0.TabIndex = 0
        Me.lblResiduoAux0.Text = "Residuo"
        '
        'tlpHorosazonalkWh
        '
        Me.tlpHorosazonalkWh.ColumnCount = 5
        Me.tlpHorosazonalkWh.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHorosazonalkWh.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHorosazonalkWh.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHorosazonalkWh.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHorosazonalkWh.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpHorosazonalkWh.Controls.Add(Me.lblLeituraP, 0, 0)
        Me.tlpHorosazonalkWh.Controls.Add(Me.txtLeituraAnteriorP, 1, 0)
        Me.tlpHorosazonalkWh.Controls.Add(Me.txtLeituraAtualP, 2, 0)
        Me.tlpHorosazonalkWh.Controls.Add(Me.lblLeituraFP, 0, 1)
        Me.tlpHorosazonalkWh.Controls.Add(Me.txtLeituraAtualFP, 2, 1)
        Me.tlpHorosazonalkWh.Controls.Add(Me.txtLeituraAnteriorFP, 1, 1)
        Me.tlpHorosazonalkWh.Controls.Add(Me.txtConsumoP, 4, 0)
        Me.tlpHorosazonalkWh.Controls.Add(Me.txtConsumoFP, 4, 1)
        Me.tlpHorosazonalkWh.Controls.Add(Me.txtResiduoP, 3, 0)
        Me.tlpHorosazonalkWh.Controls.Add(Me.txtResiduoFP, 3, 1)
        Me.tlpHorosazonalkWh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpHorosazonalkWh.Location = New System.Drawing.Point(3, 17)
        Me.tlpHorosazonalkWh.Name = "tlpHorosazonalkWh"
        Me.tlpHorosazonalkWh.RowCount = 2
        Me.tlpHorosazonalkWh.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpHorosazonalkWh.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpHorosazonalkWh.Size = New System.Drawing.Size(461, 55)
        Me.tlpHorosazonalkWh.TabIndex = 0
        '
        'lblLeituraP
        '
        Me.lblLeituraP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblLeituraP.AutoSize = True
        Me.lblLeituraP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeituraP.Location = New System.Drawing.Point(28, 6)
        Me.lblLeituraP.Name = "lblLeituraP"
        Me.lblLeituraP.Size = New System.Drawing.Size(39, 13)
        Me.lblLeituraP.TabIndex = 1
        Me.lblLeituraP.Text = "Ponta:"
        '
        'txtLeituraAnteriorP
        '
        Me.txtLeituraAnteriorP.Enabled = False
        Me.txtLeituraAnteriorP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLeituraAnteriorP.Location = New System.Drawing.Point(73, 3)
        Me.txtLeituraAnteriorP.Name = "txtLeituraAnteriorP"
        Me.txtLeituraAnteriorP.ReadOnly = True
        Me.txtLeituraAnteriorP.Size = New System.Drawing.Size(90, 20)
        Me.txtLeituraAnteriorP.TabIndex = 2
        Me.txtLeituraAnteriorP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeituraAtualP
        '
        Me.txtLeituraAtualP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLeituraAtualP.Location = New System.Drawing.Point(169, 3)
        Me.txtLeituraAtualP.Name = "txtLeituraAtualP"
        Me.txtLeituraAtualP.Size = New System.Drawing.Size(90, 20)
        Me.txtLeituraAtualP.TabIndex = 3
        Me.txtLeituraAtualP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLeituraFP
        '
        Me.lblLeituraFP.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblLeituraFP.AutoSize = True
        Me.lblLeituraFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeituraFP.Location = New System.Drawing.Point(3, 34)
        Me.lblLeituraFP.Name = "lblLeituraFP"
        Me.lblLeituraFP.Size = New System.Drawing.Size(64, 13)
        Me.lblLeituraFP.TabIndex = 6
        Me.lblLeituraFP.Text = "Fora Ponta:"
        '
        'txtLeituraAtualFP
        '
        Me.txtLeituraAtualFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLeituraAtualFP.Location = New System.Drawing.Point(169, 29)
        Me.txtLeituraAtualFP.Name = "txtLeituraAtualFP"
        Me.txtLeituraAtualFP.Size = New System.Drawing.Size(90, 20)
        Me.txtLeituraAtualFP.TabIndex = 8
        Me.txtLeituraAtualFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeituraAnteriorFP
        '
        Me.txtLeituraAnteriorFP.Enabled = False
        Me.txtLeituraAnteriorFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtLeituraAnteriorFP.Location = New System.Drawing.Point(73, 29)
        Me.txtLeituraAnteriorFP.Name = "txtLeituraAnteriorFP"
        Me.txtLeituraAnteriorFP.ReadOnly = True
        Me.txtLeituraAnteriorFP.Size = New System.Drawing.Size(90, 20)
        Me.txtLeituraAnteriorFP.TabIndex = 7
        Me.txtLeituraAnteriorFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConsumoP
        '
        Me.txtConsumoP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtConsumoP.Enabled = False
        Me.txtConsumoP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtConsumoP.Location = New System.Drawing.Point(361, 3)
        Me.txtConsumoP.Name = "txtConsumoP"
        Me.txtConsumoP.ReadOnly = True
        Me.txtConsumoP.Size = New System.Drawing.Size(97, 20)
        Me.txtConsumoP.TabIndex = 5
        Me.txtConsumoP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConsumoFP
        '
        Me.txtConsumoFP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtConsumoFP.Enabled = False
        Me.txtConsumoFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtConsumoFP.Location = New System.Drawing.Point(361, 29)
        Me.txtConsumoFP.Name = "txtConsumoFP"
        Me.txtConsumoFP.ReadOnly = True
        Me.txtConsumoFP.Size = New System.Drawing.Size(97, 20)
        Me.txtConsumoFP.TabIndex = 10
        Me.txtConsumoFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtResiduoP
        '
        Me.txtResiduoP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtResiduoP.Location = New System.Drawing.Point(265, 3)
        Me.txtResiduoP.Name = "txtResiduoP"
        Me.txtResiduoP.Size = New System.Drawing.Size(90, 20)
        Me.txtResiduoP.TabIndex = 4
        Me.txtResiduoP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtResiduoFP
        '
        Me.txtResiduoFP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtResiduoFP.Location = New System.Drawing.Point(265, 29)
        Me.txtResiduoFP.Name = "txtResiduoFP"
        Me.txtResiduoFP.Size = New System.Drawing.Size(90, 20)
        Me.txtResiduoFP.TabIndex = 9
        Me.txtResiduoFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblConsumoAux0
        '
        Me.lblConsumoAux0.AutoSize = True
        Me.lblConsumoAux0.BackColor = System.Drawing.Color.Transparent
        Me.lblConsumoAux0.Location = New System.Drawing.Point(383, 0)
        Me.lblConsumoAux0.Name = "lblConsumoAux0"
        Me.lblConsumoAux0.Size = New System.Drawing.Size(59, 13)
        Me.lblConsumoAux0.TabIndex = 0
        Me.lblConsumoAux0.Text = "Consumo"
        '
        'lblAnteriorAux0
        '
        Me.lblAnteriorAux0.AutoSize = True
        Me.lblAnteriorAux0.Location = New System.Drawing.Point(97, 0)
        Me.lblAnteriorAux0.Name = "lblAnteriorAux0"
        Me.lblAnteriorAux0.Size = New System.Drawing.Size(54, 13)
        Me.lblAnteriorAux0.TabIndex = 0
        Me.lblAnteriorAux0.Text = "Anterior"
        '
        'lblAtualAux0
        '
        Me.lblAtualAux0.AutoSize = True
        Me.lblAtualAux0.Location = New System.Drawing.Point(201, 0)
        Me.lblAtualAux0.Name = "lblAtualAux0"
        Me.lblAtualAux0.Size = New System.Drawing.Size(37, 13)
        Me.lblAtualAux0.TabIndex = 0
        Me.lblAtualAux0.Text = "Atual"
        '
        'lblPeriodoTeste
        '
        Me.lblPeriodoTeste.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPeriodoTeste.AutoSize = True
        Me.lblPeriodoTeste.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPeriodoTeste.ForeColor = System.Drawing.Color.Green
        Me.lblPeriodoTeste.Location = New System.Drawing.Point(23, -209)
        Me.lblPeriodoTeste.Name = "lblPeriodoTeste"
        Me.lblPeriodoTeste.Size = New System.Drawing.Size(124, 16)
        Me.lblPeriodoTeste.TabIndex = 35
        Me.lblPeriodoTeste.Text = "PERÍODO DE TESTE"
        Me.lblPeriodoTeste.Visible = False
        '
        'pageCCEE
        '
        Me.pageCCEE.BackColor = System.Drawing.SystemColors.Control
        Me.pageCCEE.Controls.Add(Me.grpCCEE)
        Me.pageCCEE.Location = New System.Drawing.Point(4, 22)
        Me.pageCCEE.Name = "pageCCEE"
        Me.pageCCEE.Padding = New System.Windows.Forms.Padding(3)
        Me.pageCCEE.Size = New System.Drawing.Size(496, 447)
        Me.pageCCEE.TabIndex = 1
        Me.pageCCEE.Text = "Preço Médio - CCEE"
        '
        'grpCCEE
        '
        Me.grpCCEE.Controls.Add(Me.grpImpostos)
        Me.grpCCEE.Controls.Add(Me.grpPrecoMedio)
        Me.grpCCEE.Controls.Add(Me.grpDescontosCCEEAnterior)
        Me.grpCCEE.Controls.Add(Me.grpDescontosCCEE)
        Me.grpCCEE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCCEE.Location = New System.Drawing.Point(3, 3)
        Me.grpCCEE.Name = "grpCCEE"
        Me.grpCCEE.Size = New System.Drawing.Size(490, 441)
        Me.grpCCEE.TabIndex = 0
        Me.grpCCEE.TabStop = False
        '
        'grpImpostos
        '
        Me.grpImpostos.Controls.Add(Me.lblValorImpostos)
        Me.grpImpostos.Controls.Add(Me.lblBaseImpostos)
        Me.grpImpostos.Controls.Add(Me.lblAliquotaImpostos)
        Me.grpImpostos.Controls.Add(Me.tlpImpostos)
        Me.grpImpostos.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpImpostos.Location = New System.Drawing.Point(3, 323)
        Me.grpImpostos.Name = "grpImpostos"
        Me.grpImpostos.Size = New System.Drawing.Size(484, 100)
        Me.grpImpostos.TabIndex = 3
        Me.grpImpostos.TabStop = False
        Me.grpImpostos.Text = "Impostos"
        '
        'lblValorImpostos
        '
        Me.lblValorImpostos.AutoSize = True
        Me.lblValorImpostos.Location = New System.Drawing.Point(303, 1)
        Me.lblValorImpostos.Name = "lblValorImpostos"
        Me.lblValorImpostos.Size = New System.Drawing.Size(36, 13)
        Me.lblValorImpostos.TabIndex = 48
        Me.lblValorImpostos.Text = "Valor"
        '
        'lblBaseImpostos
        '
        Me.lblBaseImpostos.AutoSize = True
        Me.lblBaseImpostos.Location = New System.Drawing.Point(197, 1)
        Me.lblBaseImpostos.Name = "lblBaseImpostos"
        Me.lblBaseImpostos.Size = New System.Drawing.Size(34, 13)
        Me.lblBaseImpostos.TabIndex = 47
        Me.lblBaseImpostos.Text = "Base"
        '
        'lblAliquotaImpostos
        '
        Me.lblAliquotaImpostos.AutoSize = True
        Me.lblAliquotaImpostos.Location = New System.Drawing.Point(89, 0)
        Me.lblAliquotaImpostos.Name = "lblAliquotaImpostos"
        Me.lblAliquotaImpostos.Size = New System.Drawing.Size(54, 13)
        Me.lblAliquotaImpostos.TabIndex = 46
        Me.lblAliquotaImpostos.Text = "Aliquota"
        '
        'tlpImpostos
        '
        Me.tlpImpostos.ColumnCount = 5
        Me.tlpImpostos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpImpostos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpImpostos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpImpostos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpImpostos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpImpostos.Controls.Add(Me.lblPISST, 0, 0)
        Me.tlpImpostos.Controls.Add(Me.txtValorICMSST, 3, 2)
        Me.tlpImpostos.Controls.Add(Me.lblCOFINSST, 0, 1)
        Me.tlpImpostos.Controls.Add(Me.txtValorCOFINSST, 3, 1)
        Me.tlpImpostos.Controls.Add(Me.txtBaseICMSST, 2, 2)
        Me.tlpImpostos.Controls.Add(Me.txtValorPISST, 3, 0)
        Me.tlpImpostos.Controls.Add(Me.lblICMSST, 0, 2)
        Me.tlpImpostos.Controls.Add(Me.txtAliqICMSST, 1, 2)
        Me.tlpImpostos.Controls.Add(Me.txtBaseCOFINSST, 2, 1)
        Me.tlpImpostos.Controls.Add(Me.txtAliqPISST, 1, 0)
        Me.tlpImpostos.Controls.Add(Me.txtAliqCOFINSST, 1, 1)
        Me.tlpImpostos.Controls.Add(Me.txtBasePISST, 2, 0)
        Me.tlpImpostos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpImpostos.Location = New System.Drawing.Point(3, 17)
        Me.tlpImpostos.Name = "tlpImpostos"
        Me.tlpImpostos.RowCount = 3
        Me.tlpImpostos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpImpostos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpImpostos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpImpostos.Size = New System.Drawing.Size(478, 80)
        Me.tlpImpostos.TabIndex = 45
        '
        'lblPISST
        '
        Me.lblPISST.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPISST.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblPISST.Location = New System.Drawing.Point(25, 7)
        Me.lblPISST.Name = "lblPISST"
        Me.lblPISST.Size = New System.Drawing.Size(43, 13)
        Me.lblPISST.TabIndex = 12
        Me.lblPISST.Text = "PIS-ST:"
        '
        'txtValorICMSST
        '
        Me.txtValorICMSST.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtValorICMSST.Enabled = False
        Me.txtValorICMSST.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorICMSST.Location = New System.Drawing.Point(266, 57)
        Me.txtValorICMSST.Name = "txtValorICMSST"
        Me.txtValorICMSST.Size = New System.Drawing.Size(100, 21)
        Me.txtValorICMSST.TabIndex = 44
        Me.txtValorICMSST.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCOFINSST
        '
        Me.lblCOFINSST.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCOFINSST.AutoSize = True
        Me.lblCOFINSST.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblCOFINSST.Location = New System.Drawing.Point(3, 34)
        Me.lblCOFINSST.Name = "lblCOFINSST"
        Me.lblCOFINSST.Size = New System.Drawing.Size(65, 13)
        Me.lblCOFINSST.TabIndex = 13
        Me.lblCOFINSST.Text = "COFINS-ST:"
        '
        'txtValorCOFINSST
        '
        Me.txtValorCOFINSST.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtValorCOFINSST.Enabled = False
        Me.txtValorCOFINSST.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorCOFINSST.Location = New System.Drawing.Point(266, 30)
        Me.txtValorCOFINSST.Name = "txtValorCOFINSST"
        Me.txtValorCOFINSST.Size = New System.Drawing.Size(100, 21)
        Me.txtValorCOFINSST.TabIndex = 41
        Me.txtValorCOFINSST.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBaseICMSST
        '
        Me.txtBaseICMSST.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBaseICMSST.Enabled = False
        Me.txtBaseICMSST.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBaseICMSST.Location = New System.Drawing.Point(160, 57)
        Me.txtBaseICMSST.Name = "txtBaseICMSST"
        Me.txtBaseICMSST.Size = New System.Drawing.Size(100, 21)
        Me.txtBaseICMSST.TabIndex = 43
        Me.txtBaseICMSST.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtValorPISST
        '
        Me.txtValorPISST.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtValorPISST.Enabled = False
        Me.txtValorPISST.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorPISST.Location = New System.Drawing.Point(266, 3)
        Me.txtValorPISST.Name = "txtValorPISST"
        Me.txtValorPISST.Size = New System.Drawing.Size(100, 21)
        Me.txtValorPISST.TabIndex = 38
        Me.txtValorPISST.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblICMSST
        '
        Me.lblICMSST.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblICMSST.AutoSize = True
        Me.lblICMSST.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblICMSST.Location = New System.Drawing.Point(16, 61)
        Me.lblICMSST.Name = "lblICMSST"
        Me.lblICMSST.Size = New System.Drawing.Size(52, 13)
        Me.lblICMSST.TabIndex = 36
        Me.lblICMSST.Text = "ICMS-ST:"
        '
        'txtAliqICMSST
        '
        Me.txtAliqICMSST.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAliqICMSST.Enabled = False
        Me.txtAliqICMSST.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAliqICMSST.Location = New System.Drawing.Point(74, 57)
        Me.txtAliqICMSST.Name = "txtAliqICMSST"
        Me.txtAliqICMSST.Size = New System.Drawing.Size(80, 21)
        Me.txtAliqICMSST.TabIndex = 42
        Me.txtAliqICMSST.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBaseCOFINSST
        '
        Me.txtBaseCOFINSST.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBaseCOFINSST.Enabled = False
        Me.txtBaseCOFINSST.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBaseCOFINSST.Location = New System.Drawing.Point(160, 30)
        Me.txtBaseCOFINSST.Name = "txtBaseCOFINSST"
        Me.txtBaseCOFINSST.Size = New System.Drawing.Size(100, 21)
        Me.txtBaseCOFINSST.TabIndex = 40
        Me.txtBaseCOFINSST.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAliqPISST
        '
        Me.txtAliqPISST.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAliqPISST.Enabled = False
        Me.txtAliqPISST.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAliqPISST.Location = New System.Drawing.Point(74, 3)
        Me.txtAliqPISST.Name = "txtAliqPISST"
        Me.txtAliqPISST.Size = New System.Drawing.Size(80, 21)
        Me.txtAliqPISST.TabIndex = 36
        Me.txtAliqPISST.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAliqCOFINSST
        '
        Me.txtAliqCOFINSST.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAliqCOFINSST.Enabled = False
        Me.txtAliqCOFINSST.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAliqCOFINSST.Location = New System.Drawing.Point(74, 30)
        Me.txtAliqCOFINSST.Name = "txtAliqCOFINSST"
        Me.txtAliqCOFINSST.Size = New System.Drawing.Size(80, 21)
        Me.txtAliqCOFINSST.TabIndex = 39
        Me.txtAliqCOFINSST.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBasePISST
        '
        Me.txtBasePISST.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBasePISST.Enabled = False
        Me.txtBasePISST.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBasePISST.Location = New System.Drawing.Point(160, 3)
        Me.txtBasePISST.Name = "txtBasePISST"
        Me.txtBasePISST.Size = New System.Drawing.Size(100, 21)
        Me.txtBasePISST.TabIndex = 37
        Me.txtBasePISST.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpPrecoMedio
        '
        Me.grpPrecoMedio.Controls.Add(Me.tlpPrecoMedio)
        Me.grpPrecoMedio.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpPrecoMedio.Location = New System.Drawing.Point(3, 222)
        Me.grpPrecoMedio.Name = "grpPrecoMedio"
        Me.grpPrecoMedio.Size = New System.Drawing.Size(484, 101)
        Me.grpPrecoMedio.TabIndex = 2
        Me.grpPrecoMedio.TabStop = False
        Me.grpPrecoMedio.Text = "Preço Médio"
        '
        'tlpPrecoMedio
        '
        Me.tlpPrecoMedio.ColumnCount = 5
        Me.tlpPrecoMedio.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrecoMedio.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPrecoMedio.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpPrecoMedio.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrecoMedio.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpPrecoMedio.Controls.Add(Me.txtValorICMSAuxiliar, 4, 2)
        Me.tlpPrecoMedio.Controls.Add(Me.lblValorICMSAuxiliar, 3, 2)
        Me.tlpPrecoMedio.Controls.Add(Me.lblBaseICMSAuxiliar, 0, 2)
        Me.tlpPrecoMedio.Controls.Add(Me.lblReferenciaPrecoMedio, 0, 0)
        Me.tlpPrecoMedio.Controls.Add(Me.txtReferenciaPrecoMedio, 1, 0)
        Me.tlpPrecoMedio.Controls.Add(Me.lblEnergiaComprada, 3, 1)
        Me.tlpPrecoMedio.Controls.Add(Me.txtEnergiaComprada, 4, 1)
        Me.tlpPrecoMedio.Controls.Add(Me.lblPrecoMedio, 3, 0)
        Me.tlpPrecoMedio.Controls.Add(Me.txtPrecoMedio, 4, 0)
        Me.tlpPrecoMedio.Controls.Add(Me.lblConsumoTotalPrecoMedio, 0, 1)
        Me.tlpPrecoMedio.Controls.Add(Me.txtConsumoTotalPrecoMedio, 1, 1)
        Me.tlpPrecoMedio.Controls.Add(Me.txtBaseICMSAuxiliar, 1, 2)
        Me.tlpPrecoMedio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrecoMedio.Location = New System.Drawing.Point(3, 17)
        Me.tlpPrecoMedio.Name = "tlpPrecoMedio"
        Me.tlpPrecoMedio.RowCount = 4
        Me.tlpPrecoMedio.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrecoMedio.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrecoMedio.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrecoMedio.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrecoMedio.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpPrecoMedio.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpPrecoMedio.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpPrecoMedio.Size = New System.Drawing.Size(478, 81)
        Me.tlpPrecoMedio.TabIndex = 0
        '
        'txtValorICMSAuxiliar
        '
        Me.txtValorICMSAuxiliar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtValorICMSAuxiliar.Enabled = False
        Me.txtValorICMSAuxiliar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValorICMSAuxiliar.Location = New System.Drawing.Point(342, 57)
        Me.txtValorICMSAuxiliar.Name = "txtValorICMSAuxiliar"
        Me.txtValorICMSAuxiliar.Size = New System.Drawing.Size(133, 21)
        Me.txtValorICMSAuxiliar.TabIndex = 11
        Me.txtValorICMSAuxiliar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblValorICMSAuxiliar
        '
        Me.lblValorICMSAuxiliar.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValorICMSAuxiliar.AutoSize = True
        Me.lblValorICMSAuxiliar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValorICMSAuxiliar.Location = New System.Drawing.Point(262, 61)
        Me.lblValorICMSAuxiliar.Name = "lblValorICMSAuxiliar"
        Me.lblValorICMSAuxiliar.Size = New System.Drawing.Size(74, 13)
        Me.lblValorICMSAuxiliar.TabIndex = 10
        Me.lblValorICMSAuxiliar.Text = "ICMS Auxiliar:"
        '
        'lblBaseICMSAuxiliar
        '
        Me.lblBaseICMSAuxiliar.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblBaseICMSAuxiliar.AutoSize = True
        Me.lblBaseICMSAuxiliar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBaseICMSAuxiliar.Location = New System.Drawing.Point(13, 61)
        Me.lblBaseICMSAuxiliar.Name = "lblBaseICMSAuxiliar"
        Me.lblBaseICMSAuxiliar.Size = New System.Drawing.Size(72, 13)
        Me.lblBaseICMSAuxiliar.TabIndex = 8
        Me.lblBaseICMSAuxiliar.Text = "Base Auxiliar:"
        '
        'lblReferenciaPrecoMedio
        '
        Me.lblReferenciaPrecoMedio.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblReferenciaPrecoMedio.AutoSize = True
        Me.lblReferenciaPrecoMedio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferenciaPrecoMedio.Location = New System.Drawing.Point(22, 7)
        Me.lblReferenciaPrecoMedio.Name = "lblReferenciaPrecoMedio"
        Me.lblReferenciaPrecoMedio.Size = New System.Drawing.Size(63, 13)
        Me.lblReferenciaPrecoMedio.TabIndex = 0
        Me.lblReferenciaPrecoMedio.Text = "Referência:"
        '
        'txtReferenciaPrecoMedio
        '
        Me.txtReferenciaPrecoMedio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtReferenciaPrecoMedio.Enabled = False
        Me.txtReferenciaPrecoMedio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReferenciaPrecoMedio.Location = New System.Drawing.Point(91, 3)
        Me.txtReferenciaPrecoMedio.Name = "txtReferenciaPrecoMedio"
        Me.txtReferenciaPrecoMedio.Size = New System.Drawing.Size(133, 21)
        Me.txtReferenciaPrecoMedio.TabIndex = 1
        Me.txtReferenciaPrecoMedio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblEnergiaComprada
        '
        Me.lblEnergiaComprada.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblEnergiaComprada.AutoSize = True
        Me.lblEnergiaComprada.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnergiaComprada.Location = New System.Drawing.Point(250, 34)
        Me.lblEnergiaComprada.Name = "lblEnergiaComprada"
        Me.lblEnergiaComprada.Size = New System.Drawing.Size(86, 13)
        Me.lblEnergiaComprada.TabIndex = 6
        Me.lblEnergiaComprada.Text = "Comercializador:"
        '
        'txtEnergiaComprada
        '
        Me.txtEnergiaComprada.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEnergiaComprada.Enabled = False
        Me.txtEnergiaComprada.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEnergiaComprada.Location = New System.Drawing.Point(342, 30)
        Me.txtEnergiaComprada.Name = "txtEnergiaComprada"
        Me.txtEnergiaComprada.Size = New System.Drawing.Size(133, 21)
        Me.txtEnergiaComprada.TabIndex = 7
        Me.txtEnergiaComprada.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPrecoMedio
        '
        Me.lblPrecoMedio.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPrecoMedio.AutoSize = True
        Me.lblPrecoMedio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrecoMedio.Location = New System.Drawing.Point(267, 7)
        Me.lblPrecoMedio.Name = "lblPrecoMedio"
        Me.lblPrecoMedio.Size = New System.Drawing.Size(69, 13)
        Me.lblPrecoMedio.TabIndex = 2
        Me.lblPrecoMedio.Text = "Preço Médio:"
        '
        'txtPrecoMedio
        '
        Me.txtPrecoMedio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPrecoMedio.Enabled = False
        Me.txtPrecoMedio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrecoMedio.Location = New System.Drawing.Point(342, 3)
        Me.txtPrecoMedio.Name = "txtPrecoMedio"
        Me.txtPrecoMedio.Size = New System.Drawing.Size(133, 21)
        Me.txtPrecoMedio.TabIndex = 3
        Me.txtPrecoMedio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblConsumoTotalPrecoMedio
        '
        Me.lblConsumoTotalPrecoMedio.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblConsumoTotalPrecoMedio.AutoSize = True
        Me.lblConsumoTotalPrecoMedio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsumoTotalPrecoMedio.Location = New System.Drawing.Point(3, 34)
        Me.lblConsumoTotalPrecoMedio.Name = "lblConsumoTotalPrecoMedio"
        Me.lblConsumoTotalPrecoMedio.Size = New System.Drawing.Size(82, 13)
        Me.lblConsumoTotalPrecoMedio.TabIndex = 4
        Me.lblConsumoTotalPrecoMedio.Text = "Consumo Total:"
        '
        'txtConsumoTotalPrecoMedio
        '
        Me.txtConsumoTotalPrecoMedio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtConsumoTotalPrecoMedio.Enabled = False
        Me.txtConsumoTotalPrecoMedio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConsumoTotalPrecoMedio.Location = New System.Drawing.Point(91, 30)
        Me.txtConsumoTotalPrecoMedio.Name = "txtConsumoTotalPrecoMedio"
        Me.txtConsumoTotalPrecoMedio.Size = New System.Drawing.Size(133, 21)
        Me.txtConsumoTotalPrecoMedio.TabIndex = 5
        Me.txtConsumoTotalPrecoMedio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBaseICMSAuxiliar
        '
        Me.txtBaseICMSAuxiliar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBaseICMSAuxiliar.Enabled = False
        Me.txtBaseICMSAuxiliar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBaseICMSAuxiliar.Location = New System.Drawing.Point(91, 57)
        Me.txtBaseICMSAuxiliar.Name = "txtBaseICMSAuxiliar"
        Me.txtBaseICMSAuxiliar.Size = New System.Drawing.Size(133, 21)
        Me.txtBaseICMSAuxiliar.TabIndex = 9
        Me.txtBaseICMSAuxiliar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpDescontosCCEEAnterior
        '
        Me.grpDescontosCCEEAnterior.Controls.Add(Me.lblPercentualCCEE2)
        Me.grpDescontosCCEEAnterior.Controls.Add(Me.tlpDescontosCCEEAnterior)
        Me.grpDescontosCCEEAnterior.Controls.Add(Me.lblQtdConsumoDescontoProvisorio)
        Me.grpDescontosCCEEAnterior.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpDescontosCCEEAnterior.Location = New System.Drawing.Point(3, 145)
        Me.grpDescontosCCEEAnterior.Name = "grpDescontosCCEEAnterior"
        Me.grpDescontosCCEEAnterior.Size = New System.Drawing.Size(484, 77)
        Me.grpDescontosCCEEAnterior.TabIndex = 1
        Me.grpDescontosCCEEAnterior.TabStop = False
        Me.grpDescontosCCEEAnterior.Text = "Descontos Anteriores"
        '
        'lblPercentualCCEE2
        '
        Me.lblPercentualCCEE2.AutoSize = True
        Me.lblPercentualCCEE2.Location = New System.Drawing.Point(401, 0)
        Me.lblPercentualCCEE2.Name = "lblPercentualCCEE2"
        Me.lblPercentualCCEE2.Size = New System.Drawing.Size(20, 13)
        Me.lblPercentualCCEE2.TabIndex = 2
        Me.lblPercentualCCEE2.Text = "%"
        '
        'tlpDescontosCCEEAnterior
        '
        Me.tlpDescontosCCEEAnterior.ColumnCount = 4
        Me.tlpDescontosCCEEAnterior.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDescontosCCEEAnterior.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpDescontosCCEEAnterior.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpDescontosCCEEAnterior.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpDescontosCCEEAnterior.Controls.Add(Me.txtQtdEnergiaDescontoReal, 1, 0)
        Me.tlpDescontosCCEEAnterior.Controls.Add(Me.lblDescontoProvisorioEnergiaAnterior, 0, 0)
        Me.tlpDescontosCCEEAnterior.Controls.Add(Me.txtQtdDemandaDescontoRealPonta, 1, 1)
        Me.tlpDescontosCCEEAnterior.Controls.Add(Me.lblDescontoProvisorioDemandaPonta, 0, 1)
        Me.tlpDescontosCCEEAnterior.Controls.Add(Me.txtPercentualDescontoProvisorioEnergiaAnterior, 3, 0)
        Me.tlpDescontosCCEEAnterior.Controls.Add(Me.txtPercentualDescontoProvisorioDemandaAnterior, 3, 1)
        Me.tlpDescontosCCEEAnterior.Controls.Add(Me.txtQtdDemandaDescontoRealForaPonta, 2, 1)
        Me.tlpDescontosCCEEAnterior.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDescontosCCEEAnterior.Location = New System.Drawing.Point(3, 17)
        Me.tlpDescontosCCEEAnterior.Name = "tlpDescontosCCEEAnterior"
        Me.tlpDescontosCCEEAnterior.RowCount = 2
        Me.tlpDescontosCCEEAnterior.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDescontosCCEEAnterior.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDescontosCCEEAnterior.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpDescontosCCEEAnterior.Size = New System.Drawing.Size(478, 57)
        Me.tlpDescontosCCEEAnterior.TabIndex = 0
        '
        'txtQtdEnergiaDescontoReal
        '
        Me.tlpDescontosCCEEAnterior.SetColumnSpan(Me.txtQtdEnergiaDescontoReal, 2)
        Me.txtQtdEnergiaDescontoReal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtQtdEnergiaDescontoReal.Enabled = False
        Me.txtQtdEnergiaDescontoReal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtdEnergiaDescontoReal.Location = New System.Drawing.Point(145, 3)
        Me.txtQtdEnergiaDescontoReal.Name = "txtQtdEnergiaDescontoReal"
        Me.txtQtdEnergiaDescontoReal.Size = New System.Drawing.Size(218, 21)
        Me.txtQtdEnergiaDescontoReal.TabIndex = 1
        Me.txtQtdEnergiaDescontoReal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDescontoProvisorioEnergiaAnterior
        '
        Me.lblDescontoProvisorioEnergiaAnterior.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDescontoProvisorioEnergiaAnterior.AutoSize = True
        Me.lblDescontoProvisorioEnergiaAnterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescontoProvisorioEnergiaAnterior.Location = New System.Drawing.Point(12, 7)
        Me.lblDescontoProvisorioEnergiaAnterior.Name = "lblDescontoProvisorioEnergiaAnterior"
        Me.lblDescontoProvisorioEnergiaAnterior.Size = New System.Drawing.Size(127, 13)
        Me.lblDescontoProvisorioEnergiaAnterior.TabIndex = 0
        Me.lblDescontoProvisorioEnergiaAnterior.Text = "Desc. Provisório Energia:"
        '
        'txtQtdDemandaDescontoRealPonta
        '
        Me.txtQtdDemandaDescontoRealPonta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtQtdDemandaDescontoRealPonta.Enabled = False
        Me.txtQtdDemandaDescontoRealPonta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtdDemandaDescontoRealPonta.Location = New System.Drawing.Point(145, 30)
        Me.txtQtdDemandaDescontoRealPonta.Name = "txtQtdDemandaDescontoRealPonta"
        Me.txtQtdDemandaDescontoRealPonta.Size = New System.Drawing.Size(106, 21)
        Me.txtQtdDemandaDescontoRealPonta.TabIndex = 4
        Me.txtQtdDemandaDescontoRealPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDescontoProvisorioDemandaPonta
        '
        Me.lblDescontoProvisorioDemandaPonta.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDescontoProvisorioDemandaPonta.AutoSize = True
        Me.lblDescontoProvisorioDemandaPonta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescontoProvisorioDemandaPonta.Location = New System.Drawing.Point(3, 35)
        Me.lblDescontoProvisorioDemandaPonta.Name = "lblDescontoProvisorioDemandaPonta"
        Me.lblDescontoProvisorioDemandaPonta.Size = New System.Drawing.Size(136, 13)
        Me.lblDescontoProvisorioDemandaPonta.TabIndex = 3
        Me.lblDescontoProvisorioDemandaPonta.Text = "Desc. Provisório Demanda:"
        '
        'txtPercentualDescontoProvisorioEnergiaAnterior
        '
        Me.txtPercentualDescontoProvisorioEnergiaAnterior.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPercentualDescontoProvisorioEnergiaAnterior.Enabled = False
        Me.txtPercentualDescontoProvisorioEnergiaAnterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercentualDescontoProvisorioEnergiaAnterior.Location = New System.Drawing.Point(369, 3)
        Me.txtPercentualDescontoProvisorioEnergiaAnterior.Name = "txtPercentualDescontoProvisorioEnergiaAnterior"
        Me.txtPercentualDescontoProvisorioEnergiaAnterior.Size = New System.Drawing.Size(106, 21)
        Me.txtPercentualDescontoProvisorioEnergiaAnterior.TabIndex = 2
        Me.txtPercentualDescontoProvisorioEnergiaAnterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPercentualDescontoProvisorioDemandaAnterior
        '
        Me.txtPercentualDescontoProvisorioDemandaAnterior.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPercentualDescontoProvisorioDemandaAnterior.Enabled = False
        Me.txtPercentualDescontoProvisorioDemandaAnterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPercentualDescontoProvisorioDemandaAnterior.Location = New System.Drawing.Point(369, 30)
        Me.txtPercentualDescontoProvisorioDemandaAnterior.Name = "txtPercentualDescontoProvisorioDemandaAnterior"
        Me.txtPercentualDescontoProvisorioDemandaAnterior.Size = New System.Drawing.Size(106, 21)
        Me.txtPercentualDescontoProvisorioDemandaAnterior.TabIndex = 5
        Me.txtPercentualDescontoProvisorioDemandaAnterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQtdDemandaDescontoRealForaPonta
        '
        Me.txtQtdDemandaDescontoRealForaPonta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtQtdDemandaDescontoRealForaPonta.Enabled = False
        Me.txtQtdDemandaDescontoRealForaPonta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtdDemandaDescontoRealForaPonta.Location = New System.Drawing.Point(257, 30)
        Me.txtQtdDemandaDescontoRealForaPonta.Name = "txtQtdDemandaDescontoRealForaPonta"
        Me.txtQtdDemandaDescontoRealForaPonta.Size = New System.Drawing.Size(106, 21)
        Me.txtQtdDemandaDescontoRealForaPonta.TabIndex = 7
        Me.txtQtdDemandaDescontoRealForaPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblQtdConsumoDescontoProvisorio
        '
        Me.lblQtdConsumoDescontoProvisorio.AutoSize = True
        Me.lblQtdConsumoDescontoProvisorio.Location = New System.Drawing.Point(216, 0)
        Me.lblQtdConsumoDescontoProvisorio.Name = "lblQtdConsumoDescontoProvisorio"
        Me.lblQtdConsumoDescontoProvisorio.Size = New System.Drawing.Size(72, 13)
        Me.lblQtdConsumoDescontoProvisorio.TabIndex = 1
        Me.lblQtdConsumoDescontoProvisorio.Text = "Quantidade"
        '
        'grpDescontosCCEE
        '
        Me.grpDescontosCCEE.Controls.Add(Me.lblReferenciaCCEE)
        Me.grpDescontosCCEE.Controls.Add(Me.tlpDescontosCCEE)
        Me.grpDescontosCCEE.Controls.Add(Me.lblPercentualCCEE1)
        Me.grpDescontosCCEE.Dock = System.Windows.Forms.DockStyle.Top
    End Sub

End Class
