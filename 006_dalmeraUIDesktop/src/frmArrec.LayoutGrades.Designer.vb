Friend Partial Class frmArrec
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArrec))
        Me._SSTab2_TabPage1.Controls.Add(mfgFaturas)
        Me._SSTab2_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab2_TabPage1.Name = "_SSTab2_TabPage1"
        Me._SSTab2_TabPage1.Size = New System.Drawing.Size(828, 143)
        Me._SSTab2_TabPage1.TabIndex = 1
        Me._SSTab2_TabPage1.Text = "Faturas Pagas\Canceladas"
        Me.mfgPagas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mfgPagas.Location = New System.Drawing.Point(0, 0)
        Me.mfgPagas.Name = "mfgPagas"
        Me.mfgPagas.OcxState = CType(resources.GetObject("mfgPagas.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgPagas.Size = New System.Drawing.Size(828, 143)
        Me.mfgPagas.TabIndex = 252
        '
        '_SSTab2_TabPage2
        '
        Me._SSTab2_TabPage2.Controls.Add(mfgReserva)
        Me._SSTab2_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab2_TabPage2.Name = "_SSTab2_TabPage2"
        Me._SSTab2_TabPage2.Size = New System.Drawing.Size(828, 143)
        Me._SSTab2_TabPage2.TabIndex = 2
        Me._SSTab2_TabPage2.Text = "Reserva/Júdice"
        '
        'mfgReserva
        '
        Me.mfgReserva.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mfgReserva.Location = New System.Drawing.Point(0, 0)
        Me.mfgReserva.Name = "mfgReserva"
        Me.mfgReserva.OcxState = CType(resources.GetObject("mfgReserva.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgReserva.Size = New System.Drawing.Size(828, 143)
        Me.mfgReserva.TabIndex = 253
        '
        '_SSTab2_TabPage3
        '
        Me._SSTab2_TabPage3.Controls.Add(lblOcorrencia)
        Me._SSTab2_TabPage3.Controls.Add(_fmeAux_10)
        Me._SSTab2_TabPage3.Controls.Add(mfgConsumos)
        Me._SSTab2_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._SSTab2_TabPage3.Name = "_SSTab2_TabPage3"
        Me._SSTab2_TabPage3.Size = New System.Drawing.Size(828, 143)
        Me._SSTab2_TabPage3.TabIndex = 3
        Me._SSTab2_TabPage3.Text = "Últimos Consumos"
        '
        'lblOcorrencia
        '
        Me.lblOcorrencia.BackColor = System.Drawing.SystemColors.Control
        Me.lblOcorrencia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOcorrencia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOcorrencia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblOcorrencia.Location = New System.Drawing.Point(6, 144)
        Me.lblOcorrencia.Name = "lblOcorrencia"
        Me.lblOcorrencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOcorrencia.Size = New System.Drawing.Size(681, 17)
        Me.lblOcorrencia.TabIndex = 255
        Me.lblOcorrencia.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_fmeAux_10
        '
        Me._fmeAux_10.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_10.Controls.Add(Me.cmdExpRet)
        Me._fmeAux_10.Controls.Add(Me.txtMenor)
        Me._fmeAux_10.Controls.Add(Me.txtMaior)
        Me._fmeAux_10.Controls.Add(Me.cmbMeses)
        Me._fmeAux_10.Controls.Add(Me.txtMedia)
        Me._fmeAux_10.Controls.Add(Me._lblAuxi_33)
        Me._fmeAux_10.Controls.Add(Me._lblAuxi_32)
        Me._fmeAux_10.Controls.Add(Me._lblAuxi_30)
        Me._fmeAux_10.Controls.Add(Me._lblAuxi_31)
        Me._fmeAux_10.Dock = System.Windows.Forms.DockStyle.Right
        Me._fmeAux_10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_10, CType(10, Short))
        Me._fmeAux_10.Location = New System.Drawing.Point(686, 0)
        Me._fmeAux_10.Name = "_fmeAux_10"
        Me._fmeAux_10.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_10.Size = New System.Drawing.Size(142, 143)
        Me._fmeAux_10.TabIndex = 256
        Me._fmeAux_10.TabStop = False
        Me._fmeAux_10.Text = "Média dos Consumos"
        '
        'cmdExpRet
        '
        Me.cmdExpRet.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExpRet.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExpRet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExpRet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExpRet.Location = New System.Drawing.Point(5, 53)
        Me.cmdExpRet.Name = "cmdExpRet"
        Me.cmdExpRet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExpRet.Size = New System.Drawing.Size(23, 21)
        Me.cmdExpRet.TabIndex = 260
        Me.cmdExpRet.TabStop = False
        Me.cmdExpRet.Text = "^"
        Me.cmdExpRet.UseVisualStyleBackColor = False
        '
        'txtMenor
        '
        Me.txtMenor.AcceptsReturn = True
        Me.txtMenor.BackColor = System.Drawing.SystemColors.Control
        Me.txtMenor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMenor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMenor.Location = New System.Drawing.Point(44, 106)
        Me.txtMenor.MaxLength = 0
        Me.txtMenor.Name = "txtMenor"
        Me.txtMenor.ReadOnly = True
        Me.txtMenor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMenor.Size = New System.Drawing.Size(89, 21)
        Me.txtMenor.TabIndex = 265
        Me.txtMenor.TabStop = False
        Me.txtMenor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMaior
        '
        Me.txtMaior.AcceptsReturn = True
        Me.txtMaior.BackColor = System.Drawing.SystemColors.Control
        Me.txtMaior.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaior.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaior.Location = New System.Drawing.Point(44, 81)
        Me.txtMaior.MaxLength = 0
        Me.txtMaior.Name = "txtMaior"
        Me.txtMaior.ReadOnly = True
        Me.txtMaior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaior.Size = New System.Drawing.Size(89, 21)
        Me.txtMaior.TabIndex = 263
        Me.txtMaior.TabStop = False
        Me.txtMaior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbMeses
        '
        Me.cmbMeses.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMeses.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbMeses.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMeses.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMeses.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbMeses.Location = New System.Drawing.Point(48, 14)
        Me.cmbMeses.Name = "cmbMeses"
        Me.cmbMeses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbMeses.Size = New System.Drawing.Size(71, 21)
        Me.cmbMeses.TabIndex = 258
        '
        'txtMedia
        '
        Me.txtMedia.AcceptsReturn = True
        Me.txtMedia.BackColor = System.Drawing.SystemColors.Control
        Me.txtMedia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMedia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMedia.Location = New System.Drawing.Point(28, 54)
        Me.txtMedia.MaxLength = 0
        Me.txtMedia.Name = "txtMedia"
        Me.txtMedia.ReadOnly = True
        Me.txtMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMedia.Size = New System.Drawing.Size(105, 21)
        Me.txtMedia.TabIndex = 261
        Me.txtMedia.TabStop = False
        Me.txtMedia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAuxi_33
        '
        Me._lblAuxi_33.AutoSize = True
        Me._lblAuxi_33.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_33.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_33, CType(33, Short))
        Me._lblAuxi_33.Location = New System.Drawing.Point(5, 110)
        Me._lblAuxi_33.Name = "_lblAuxi_33"
        Me._lblAuxi_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_33.Size = New System.Drawing.Size(41, 13)
        Me._lblAuxi_33.TabIndex = 264
        Me._lblAuxi_33.Text = "Menor:"
        '
        '_lblAuxi_32
        '
        Me._lblAuxi_32.AutoSize = True
        Me._lblAuxi_32.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_32.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_32, CType(32, Short))
        Me._lblAuxi_32.Location = New System.Drawing.Point(5, 85)
        Me._lblAuxi_32.Name = "_lblAuxi_32"
        Me._lblAuxi_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_32.Size = New System.Drawing.Size(37, 13)
        Me._lblAuxi_32.TabIndex = 262
        Me._lblAuxi_32.Text = "Maior:"
        '
        '_lblAuxi_30
        '
        Me._lblAuxi_30.AutoSize = True
        Me._lblAuxi_30.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_30.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_30, CType(30, Short))
        Me._lblAuxi_30.Location = New System.Drawing.Point(5, 16)
        Me._lblAuxi_30.Name = "_lblAuxi_30"
        Me._lblAuxi_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_30.Size = New System.Drawing.Size(41, 13)
        Me._lblAuxi_30.TabIndex = 257
        Me._lblAuxi_30.Text = "Meses:"
        '
        '_lblAuxi_31
        '
        Me._lblAuxi_31.AutoSize = True
        Me._lblAuxi_31.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_31, CType(31, Short))
        Me._lblAuxi_31.Location = New System.Drawing.Point(5, 39)
        Me._lblAuxi_31.Name = "_lblAuxi_31"
        Me._lblAuxi_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_31.Size = New System.Drawing.Size(71, 13)
        Me._lblAuxi_31.TabIndex = 259
        Me._lblAuxi_31.Text = "Média (kWh):"
        '
        'mfgConsumos
        '
        Me.mfgConsumos.Dock = System.Windows.Forms.DockStyle.Left
        Me.mfgConsumos.Location = New System.Drawing.Point(0, 0)
        Me.mfgConsumos.Name = "mfgConsumos"
        Me.mfgConsumos.OcxState = CType(resources.GetObject("mfgConsumos.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgConsumos.Size = New System.Drawing.Size(685, 143)
        Me.mfgConsumos.TabIndex = 254
        '
        '_SSTab2_TabPage4
        '
        Me._SSTab2_TabPage4.Location = New System.Drawing.Point(4, 22)
        Me._SSTab2_TabPage4.Name = "_SSTab2_TabPage4"
        Me._SSTab2_TabPage4.Size = New System.Drawing.Size(828, 143)
        Me._SSTab2_TabPage4.TabIndex = 4
        Me._SSTab2_TabPage4.Text = "Gráfico"
        '
        '_SSTab2_TabPage5
        '
        Me._SSTab2_TabPage5.Controls.Add(msfgSolServ)
        Me._SSTab2_TabPage5.Location = New System.Drawing.Point(4, 22)
        Me._SSTab2_TabPage5.Name = "_SSTab2_TabPage5"
        Me._SSTab2_TabPage5.Size = New System.Drawing.Size(828, 143)
        Me._SSTab2_TabPage5.TabIndex = 5
        Me._SSTab2_TabPage5.Text = "Ultimas O.S."
        '
        'msfgSolServ
        '
        Me.msfgSolServ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.msfgSolServ.Location = New System.Drawing.Point(0, 0)
        Me.msfgSolServ.Name = "msfgSolServ"
        Me.msfgSolServ.OcxState = CType(resources.GetObject("msfgSolServ.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msfgSolServ.Size = New System.Drawing.Size(828, 143)
        Me.msfgSolServ.TabIndex = 266
        '
        '_SSTab2_TabPage6
        '
        Me._SSTab2_TabPage6.Controls.Add(msfgReclam)
        Me._SSTab2_TabPage6.Location = New System.Drawing.Point(4, 22)
        Me._SSTab2_TabPage6.Name = "_SSTab2_TabPage6"
        Me._SSTab2_TabPage6.Size = New System.Drawing.Size(828, 143)
        Me._SSTab2_TabPage6.TabIndex = 6
        Me._SSTab2_TabPage6.Text = "Últimas Reclamações"
        '
        'msfgReclam
        '
        Me.msfgReclam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.msfgReclam.Location = New System.Drawing.Point(0, 0)
        Me.msfgReclam.Name = "msfgReclam"
        Me.msfgReclam.OcxState = CType(resources.GetObject("msfgReclam.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msfgReclam.Size = New System.Drawing.Size(828, 143)
        Me.msfgReclam.TabIndex = 267
        '
        '_SSTab2_TabPage7
        '
        Me._SSTab2_TabPage7.Controls.Add(Me.TableLayoutPanel1)
        Me._SSTab2_TabPage7.Location = New System.Drawing.Point(4, 22)
        Me._SSTab2_TabPage7.Name = "_SSTab2_TabPage7"
        Me._SSTab2_TabPage7.Size = New System.Drawing.Size(828, 143)
        Me._SSTab2_TabPage7.TabIndex = 7
        Me._SSTab2_TabPage7.Text = "Faturas em Aberto Consumidor"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.mfgAbertasConsumidor, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me._fmeAux_23, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdBuscasFaturasAbertasConsumidor, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(828, 143)
        Me.TableLayoutPanel1.TabIndex = 318
        '
        'mfgAbertasConsumidor
        '
        Me.mfgAbertasConsumidor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mfgAbertasConsumidor.Location = New System.Drawing.Point(3, 3)
        Me.mfgAbertasConsumidor.Name = "mfgAbertasConsumidor"
        Me.mfgAbertasConsumidor.OcxState = CType(resources.GetObject("mfgAbertasConsumidor.OcxState"), System.Windows.Forms.AxHost.State)
        Me.TableLayoutPanel1.SetRowSpan(Me.mfgAbertasConsumidor, 2)
        Me.mfgAbertasConsumidor.Size = New System.Drawing.Size(678, 137)
        Me.mfgAbertasConsumidor.TabIndex = 315
        '
        '_fmeAux_23
        '
        Me._fmeAux_23.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_23.Controls.Add(Me.txtValorAbertoConsumidor)
        Me._fmeAux_23.Controls.Add(Me.txtQtdeAbertoConsumidor)
        Me._fmeAux_23.Controls.Add(Me._lblAuxi_117)
        Me._fmeAux_23.Controls.Add(Me._lblAuxi_116)
        Me._fmeAux_23.Dock = System.Windows.Forms.DockStyle.Fill
        Me._fmeAux_23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_23, CType(23, Short))
        Me._fmeAux_23.Location = New System.Drawing.Point(687, 66)
        Me._fmeAux_23.Name = "_fmeAux_23"
        Me._fmeAux_23.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_23.Size = New System.Drawing.Size(138, 74)
        Me._fmeAux_23.TabIndex = 317
        Me._fmeAux_23.TabStop = False
        Me._fmeAux_23.Text = "Total em Aberto"
        '
        'txtValorAbertoConsumidor
        '
        Me.txtValorAbertoConsumidor.AcceptsReturn = True
        Me.txtValorAbertoConsumidor.BackColor = System.Drawing.SystemColors.Control
        Me.txtValorAbertoConsumidor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorAbertoConsumidor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorAbertoConsumidor.Location = New System.Drawing.Point(33, 39)
        Me.txtValorAbertoConsumidor.MaxLength = 0
        Me.txtValorAbertoConsumidor.Name = "txtValorAbertoConsumidor"
        Me.txtValorAbertoConsumidor.ReadOnly = True
        Me.txtValorAbertoConsumidor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorAbertoConsumidor.Size = New System.Drawing.Size(98, 21)
        Me.txtValorAbertoConsumidor.TabIndex = 319
        Me.txtValorAbertoConsumidor.TabStop = False
        Me.txtValorAbertoConsumidor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQtdeAbertoConsumidor
        '
        Me.txtQtdeAbertoConsumidor.AcceptsReturn = True
        Me.txtQtdeAbertoConsumidor.BackColor = System.Drawing.SystemColors.Control
        Me.txtQtdeAbertoConsumidor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQtdeAbertoConsumidor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQtdeAbertoConsumidor.Location = New System.Drawing.Point(33, 15)
        Me.txtQtdeAbertoConsumidor.MaxLength = 0
        Me.txtQtdeAbertoConsumidor.Name = "txtQtdeAbertoConsumidor"
        Me.txtQtdeAbertoConsumidor.ReadOnly = True
        Me.txtQtdeAbertoConsumidor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQtdeAbertoConsumidor.Size = New System.Drawing.Size(98, 21)
        Me.txtQtdeAbertoConsumidor.TabIndex = 318
        Me.txtQtdeAbertoConsumidor.TabStop = False
        Me.txtQtdeAbertoConsumidor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAuxi_117
        '
        Me._lblAuxi_117.AutoSize = True
        Me._lblAuxi_117.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_117.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_117.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_117.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_117, CType(117, Short))
        Me._lblAuxi_117.Location = New System.Drawing.Point(4, 44)
        Me._lblAuxi_117.Name = "_lblAuxi_117"
        Me._lblAuxi_117.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_117.Size = New System.Drawing.Size(35, 13)
        Me._lblAuxi_117.TabIndex = 321
        Me._lblAuxi_117.Text = "Valor:"
        '
        '_lblAuxi_116
        '
        Me._lblAuxi_116.AutoSize = True
        Me._lblAuxi_116.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_116.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_116.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_116.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_116, CType(116, Short))
        Me._lblAuxi_116.Location = New System.Drawing.Point(4, 20)
        Me._lblAuxi_116.Name = "_lblAuxi_116"
        Me._lblAuxi_116.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_116.Size = New System.Drawing.Size(35, 13)
        Me._lblAuxi_116.TabIndex = 320
        Me._lblAuxi_116.Text = "Qtde:"
        '
        'cmdBuscasFaturasAbertasConsumidor
        '
        Me.cmdBuscasFaturasAbertasConsumidor.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscasFaturasAbertasConsumidor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBuscasFaturasAbertasConsumidor.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdBuscasFaturasAbertasConsumidor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBuscasFaturasAbertasConsumidor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscasFaturasAbertasConsumidor.Image = CType(resources.GetObject("cmdBuscasFaturasAbertasConsumidor.Image"), System.Drawing.Image)
        Me.cmdBuscasFaturasAbertasConsumidor.Location = New System.Drawing.Point(687, 3)
        Me.cmdBuscasFaturasAbertasConsumidor.Name = "cmdBuscasFaturasAbertasConsumidor"
        Me.cmdBuscasFaturasAbertasConsumidor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBuscasFaturasAbertasConsumidor.Size = New System.Drawing.Size(138, 57)
        Me.cmdBuscasFaturasAbertasConsumidor.TabIndex = 316
        Me.cmdBuscasFaturasAbertasConsumidor.Text = "Buscar"
        Me.cmdBuscasFaturasAbertasConsumidor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBuscasFaturasAbertasConsumidor.UseVisualStyleBackColor = False
        '
        'labelStatus
        '
        Me.labelStatus.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.labelStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.labelStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelStatus.ForeColor = System.Drawing.SystemColors.WindowFrame
        Me.labelStatus.Location = New System.Drawing.Point(6, 531)
        Me.labelStatus.Name = "labelStatus"
        Me.labelStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelStatus.Size = New System.Drawing.Size(836, 17)
        Me.labelStatus.TabIndex = 277
        '
        'optGrupoA
        '
        Me.optGrupoA.AutoSize = True
        Me.optGrupoA.Checked = True
        Me.optGrupoA.Enabled = False
        Me.optGrupoA.Location = New System.Drawing.Point(565, 69)
        Me.optGrupoA.Name = "optGrupoA"
        Me.optGrupoA.Size = New System.Drawing.Size(70, 17)
        Me.optGrupoA.TabIndex = 309
        Me.optGrupoA.TabStop = True
        Me.optGrupoA.Text = "Grupo A"
        Me.optGrupoA.UseVisualStyleBackColor = True
        '
        'optGrupoB
        '
        Me.optGrupoB.AutoSize = True
        Me.optGrupoB.Checked = True
        Me.optGrupoB.Enabled = False
        Me.optGrupoB.Location = New System.Drawing.Point(641, 69)
        Me.optGrupoB.Name = "optGrupoB"
        Me.optGrupoB.Size = New System.Drawing.Size(69, 17)
        Me.optGrupoB.TabIndex = 310
        Me.optGrupoB.TabStop = True
        Me.optGrupoB.Text = "Grupo B"
        Me.optGrupoB.UseVisualStyleBackColor = True
        '
        'lblSGD
        '
        Me.lblSGD.AutoSize = True
        Me.lblSGD.BackColor = System.Drawing.SystemColors.Control
        Me.lblSGD.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSGD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSGD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSGD.Location = New System.Drawing.Point(463, 69)
        Me.lblSGD.Name = "lblSGD"
        Me.lblSGD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSGD.Size = New System.Drawing.Size(31, 13)
        Me.lblSGD.TabIndex = 57
        Me.lblSGD.Text = "SGD:"
        '
        'txtSGD
        '
        Me.txtSGD.AcceptsReturn = True
        Me.txtSGD.BackColor = System.Drawing.SystemColors.Window
        Me.txtSGD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSGD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSGD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSGD.Location = New System.Drawing.Point(503, 65)
        Me.txtSGD.MaxLength = 100
        Me.txtSGD.Name = "txtSGD"
        Me.txtSGD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSGD.Size = New System.Drawing.Size(318, 21)
        Me.txtSGD.TabIndex = 58
        '
        'frmArrec
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(845, 549)
        Me.ControlBox = False
        Me.Controls.Add(Me.optGrupoB)
        Me.Controls.Add(Me.optGrupoA)
        Me.Controls.Add(Me.fmeAguarde)
        Me.Controls.Add(Me.fmeMotivo)
        Me.Controls.Add(Me.fmePedidoDePrazo)
        Me.Controls.Add(Me.txtRegistros)
        Me.Controls.Add(Me.fmeBotoes)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.SSTab2)
        Me.Controls.Add(Me.labelStatus)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(10, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmArrec"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Atendimento Comercial - Grupo "
        Me.fmeAguarde.ResumeLayout(False)
        Me.fmeAguarde.PerformLayout()
        Me._fmeAux_17.ResumeLayout(False)
        Me.fmeMotivo.ResumeLayout(False)
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_3.ResumeLayout(False)
        Me._fmeAux_3.PerformLayout()
        Me.fmePedidoDePrazo.ResumeLayout(False)
        Me._fmeAux_11.ResumeLayout(False)
        Me._fmeAux_11.PerformLayout()
        Me._fmeAux_4.ResumeLayout(False)
        Me._fmeAux_4.PerformLayout()
        Me._fmeAux_6.ResumeLayout(False)
        Me._fmeAux_6.PerformLayout()
        Me._fmeAux_5.ResumeLayout(False)
        Me._fmeAux_5.PerformLayout()
        Me.fmeFaturas.ResumeLayout(False)
        Me._fmeAux_7.ResumeLayout(False)
        CType(Me.mfgFaturas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmeBotoes.ResumeLayout(False)
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage0.PerformLayout()
        Me._fmeAux_18.ResumeLayout(False)
        Me._fmeAux_18.PerformLayout()
        Me._fmeAux_13.ResumeLayout(False)
        Me._fmeAux_13.PerformLayout()
        Me._fmeAux_12.ResumeLayout(False)
        Me._fmeAux_12.PerformLayout()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._fmeAux_19.ResumeLayout(False)
        Me._fmeAux_19.PerformLayout()
        Me._fmeAux_15.ResumeLayout(False)
        Me._fmeAux_15.PerformLayout()
        Me._fmeAux_14.ResumeLayout(False)
        Me._fmeAux_14.PerformLayout()
        Me._SSTab1_TabPage2.ResumeLayout(False)
        Me._fmeAux_20.ResumeLayout(False)
        Me._fmeAux_20.PerformLayout()
        Me._fmeAux_21.ResumeLayout(False)
        Me._fmeAux_21.PerformLayout()
        Me._fmeAux_22.ResumeLayout(False)
        Me._fmeAux_22.PerformLayout()
        Me._fmeAux_16.ResumeLayout(False)
        Me._fmeAux_16.PerformLayout()
        Me._SSTab1_TabPage3.ResumeLayout(False)
        Me.fmeAuxAH.ResumeLayout(False)
        Me.fmeAuxAH.PerformLayout()
        Me.fmeAuxAC.ResumeLayout(False)
        Me.fmeAuxAC.PerformLayout()
        Me.fmeAuxB.ResumeLayout(False)
        Me.fmeAuxB.PerformLayout()
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_1.PerformLayout()
        Me.SSTab2.ResumeLayout(False)
        Me._SSTab2_TabPage0.ResumeLayout(False)
        CType(Me.mfgAbertas, System.ComponentModel.ISupportInitialize).EndInit()
        Me._fmeAux_8.ResumeLayout(False)
        Me._fmeAux_8.PerformLayout()
        Me._fmeAux_9.ResumeLayout(False)
        Me._fmeAux_9.PerformLayout()
        Me._SSTab2_TabPage1.ResumeLayout(False)
        CType(Me.mfgPagas, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab2_TabPage2.ResumeLayout(False)
        CType(Me.mfgReserva, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab2_TabPage3.ResumeLayout(False)
        Me._fmeAux_10.ResumeLayout(False)
        Me._fmeAux_10.PerformLayout()
        CType(Me.mfgConsumos, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab2_TabPage5.ResumeLayout(False)
        CType(Me.msfgSolServ, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab2_TabPage6.ResumeLayout(False)
        CType(Me.msfgReclam, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab2_TabPage7.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.mfgAbertasConsumidor, System.ComponentModel.ISupportInitialize).EndInit()
        Me._fmeAux_23.ResumeLayout(False)
        Me._fmeAux_23.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAuxi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
