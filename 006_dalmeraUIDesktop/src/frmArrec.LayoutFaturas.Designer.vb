Partial Friend Class frmArrec
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArrec))
		Me._lblAuxi_95.BackColor = System.Drawing.Color.Transparent
		Me._lblAuxi_95.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_95.ForeColor = System.Drawing.Color.White
		Me.lblAuxi.SetIndex(_lblAuxi_95, CType(95, Short))
		Me._lblAuxi_95.Location = New System.Drawing.Point(5, 4)
		Me._lblAuxi_95.Name = "_lblAuxi_95"
		Me._lblAuxi_95.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_95.Size = New System.Drawing.Size(84, 13)
		Me._lblAuxi_95.TabIndex = 280
		Me._lblAuxi_95.Text = "Pedido de Prazo"
		Me.fmeFaturas.BackColor = System.Drawing.SystemColors.Control
		Me.fmeFaturas.Controls.Add(Me._fmeAux_7)
		Me.fmeFaturas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeFaturas.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fmeFaturas.Location = New System.Drawing.Point(448, 60)
		Me.fmeFaturas.Name = "fmeFaturas"
		Me.fmeFaturas.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeFaturas.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeFaturas.Size = New System.Drawing.Size(836, 171)
		Me.fmeFaturas.TabIndex = 268
		Me.fmeFaturas.TabStop = False
		Me.fmeFaturas.Text = "Informações da Fatura"
		Me.fmeFaturas.Visible = False
		Me._fmeAux_7.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_7.Controls.Add(Me.optEstornar)
		Me._fmeAux_7.Controls.Add(Me.cmdFecharImp)
		Me._fmeAux_7.Controls.Add(Me.optDemon)
		Me._fmeAux_7.Controls.Add(Me.optVia2)
		Me._fmeAux_7.Controls.Add(Me.optpPrz)
		Me._fmeAux_7.Controls.Add(Me.cmdExecutar)
		Me._fmeAux_7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fmeAux_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fmeAux.SetIndex(_fmeAux_7, CType(7, Short))
		Me._fmeAux_7.Location = New System.Drawing.Point(696, 16)
		Me._fmeAux_7.Name = "_fmeAux_7"
		Me._fmeAux_7.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_7.Size = New System.Drawing.Size(138, 145)
		Me._fmeAux_7.TabIndex = 270
		Me._fmeAux_7.TabStop = False
		Me._fmeAux_7.Text = "Opções"
		Me.optEstornar.BackColor = System.Drawing.SystemColors.Control
		Me.optEstornar.Cursor = System.Windows.Forms.Cursors.Default
		Me.optEstornar.Enabled = False
		Me.optEstornar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optEstornar.ForeColor = System.Drawing.SystemColors.WindowText
		Me.optEstornar.Location = New System.Drawing.Point(20, 67)
		Me.optEstornar.Name = "optEstornar"
		Me.optEstornar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optEstornar.Size = New System.Drawing.Size(100, 15)
		Me.optEstornar.TabIndex = 274
		Me.optEstornar.TabStop = True
		Me.optEstornar.Text = "Estornar fatura"
		Me.optEstornar.UseVisualStyleBackColor = False
		Me.cmdFecharImp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFecharImp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFecharImp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdFecharImp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFecharImp.Image = CType(resources.GetObject("cmdFecharImp.Image"), System.Drawing.Image)
		Me.cmdFecharImp.Location = New System.Drawing.Point(2, 85)
		Me.cmdFecharImp.Name = "cmdFecharImp"
		Me.cmdFecharImp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFecharImp.Size = New System.Drawing.Size(67, 57)
		Me.cmdFecharImp.TabIndex = 276
		Me.cmdFecharImp.Text = "&Voltar"
		Me.cmdFecharImp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdFecharImp.UseVisualStyleBackColor = False
		Me.optDemon.BackColor = System.Drawing.SystemColors.Control
		Me.optDemon.Checked = True
		Me.optDemon.Cursor = System.Windows.Forms.Cursors.Default
		Me.optDemon.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optDemon.ForeColor = System.Drawing.SystemColors.WindowText
		Me.optDemon.Location = New System.Drawing.Point(20, 15)
		Me.optDemon.Name = "optDemon"
		Me.optDemon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optDemon.Size = New System.Drawing.Size(100, 15)
		Me.optDemon.TabIndex = 271
		Me.optDemon.TabStop = True
		Me.optDemon.Text = "Demonstrativo"
		Me.optDemon.UseVisualStyleBackColor = False
		Me.optVia2.BackColor = System.Drawing.SystemColors.Control
		Me.optVia2.Cursor = System.Windows.Forms.Cursors.Default
		Me.optVia2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optVia2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.optVia2.Location = New System.Drawing.Point(20, 32)
		Me.optVia2.Name = "optVia2"
		Me.optVia2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optVia2.Size = New System.Drawing.Size(100, 15)
		Me.optVia2.TabIndex = 272
		Me.optVia2.TabStop = True
		Me.optVia2.Text = "Segunda Via"
		Me.optVia2.UseVisualStyleBackColor = False
		Me.optpPrz.BackColor = System.Drawing.SystemColors.Control
		Me.optpPrz.Cursor = System.Windows.Forms.Cursors.Default
		Me.optpPrz.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optpPrz.ForeColor = System.Drawing.SystemColors.WindowText
		Me.optpPrz.Location = New System.Drawing.Point(20, 49)
		Me.optpPrz.Name = "optpPrz"
		Me.optpPrz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optpPrz.Size = New System.Drawing.Size(109, 18)
		Me.optpPrz.TabIndex = 273
		Me.optpPrz.TabStop = True
		Me.optpPrz.Text = "Pedido de prazo"
		Me.optpPrz.UseVisualStyleBackColor = False
		Me.cmdExecutar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExecutar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExecutar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdExecutar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExecutar.Image = CType(resources.GetObject("cmdExecutar.Image"), System.Drawing.Image)
		Me.cmdExecutar.Location = New System.Drawing.Point(69, 85)
		Me.cmdExecutar.Name = "cmdExecutar"
		Me.cmdExecutar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExecutar.Size = New System.Drawing.Size(67, 57)
		Me.cmdExecutar.TabIndex = 275
		Me.cmdExecutar.Text = "Exec&utar"
		Me.cmdExecutar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdExecutar.UseVisualStyleBackColor = False
		Me.mfgFaturas.Location = New System.Drawing.Point(0, 2)
		Me.mfgFaturas.Name = "mfgFaturas"
		Me.mfgFaturas.OcxState = CType(resources.GetObject("mfgFaturas.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgFaturas.Size = New System.Drawing.Size(833, 141)
		Me.mfgFaturas.TabIndex = 269
		Me.txtRegistros.AcceptsReturn = True
		Me.txtRegistros.BackColor = System.Drawing.SystemColors.Control
		Me.txtRegistros.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtRegistros.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRegistros.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRegistros.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRegistros.Location = New System.Drawing.Point(358, 67)
		Me.txtRegistros.MaxLength = 0
		Me.txtRegistros.Name = "txtRegistros"
		Me.txtRegistros.ReadOnly = True
		Me.txtRegistros.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRegistros.Size = New System.Drawing.Size(479, 14)
		Me.txtRegistros.TabIndex = 298
		Me.txtRegistros.TabStop = False
		Me.txtRegistros.Text = "-"
		Me.txtRegistros.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.fmeBotoes.BackColor = System.Drawing.SystemColors.Control
		Me.fmeBotoes.Controls.Add(Me.cmdFechar)
		Me.fmeBotoes.Controls.Add(Me.cmdConvenios)
		Me.fmeBotoes.Controls.Add(Me.cmdNis)
		Me.fmeBotoes.Controls.Add(Me.cmdExtrato)
		Me.fmeBotoes.Controls.Add(Me.cmdProximo)
		Me.fmeBotoes.Controls.Add(Me.cmdHistorico)
		Me.fmeBotoes.Controls.Add(Me.cmdReclamacao)
		Me.fmeBotoes.Controls.Add(Me.cmdServicos)
		Me.fmeBotoes.Controls.Add(Me.cmdAnterior)
		Me.fmeBotoes.Controls.Add(Me.cmdSalvar)
		Me.fmeBotoes.Controls.Add(Me.cmdLocalizar)
		Me.fmeBotoes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeBotoes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeBotoes.Location = New System.Drawing.Point(7, -4)
		Me.fmeBotoes.Name = "fmeBotoes"
		Me.fmeBotoes.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeBotoes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeBotoes.Size = New System.Drawing.Size(836, 69)
		Me.fmeBotoes.TabIndex = 0
		Me.fmeBotoes.TabStop = False
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
		Me.cmdFechar.Location = New System.Drawing.Point(766, 9)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(67, 57)
		Me.cmdFechar.TabIndex = 11
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.cmdConvenios.BackColor = System.Drawing.SystemColors.Control
		Me.cmdConvenios.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdConvenios.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdConvenios.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdConvenios.Image = CType(resources.GetObject("cmdConvenios.Image"), System.Drawing.Image)
		Me.cmdConvenios.Location = New System.Drawing.Point(670, 9)
		Me.cmdConvenios.Name = "cmdConvenios"
		Me.cmdConvenios.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdConvenios.Size = New System.Drawing.Size(67, 57)
		Me.cmdConvenios.TabIndex = 10
		Me.cmdConvenios.Text = "&Convênios"
		Me.cmdConvenios.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdConvenios.UseVisualStyleBackColor = False
		Me.cmdNis.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNis.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNis.Enabled = False
		Me.cmdNis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdNis.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNis.Image = CType(resources.GetObject("cmdNis.Image"), System.Drawing.Image)
		Me.cmdNis.Location = New System.Drawing.Point(597, 8)
		Me.cmdNis.Name = "cmdNis"
		Me.cmdNis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNis.Size = New System.Drawing.Size(67, 57)
		Me.cmdNis.TabIndex = 9
		Me.cmdNis.Text = "&NIS"
		Me.cmdNis.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdNis.UseVisualStyleBackColor = False
		Me.cmdNis.Visible = False
		Me.cmdExtrato.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExtrato.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExtrato.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdExtrato.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExtrato.Image = CType(resources.GetObject("cmdExtrato.Image"), System.Drawing.Image)
		Me.cmdExtrato.Location = New System.Drawing.Point(524, 9)
		Me.cmdExtrato.Name = "cmdExtrato"
		Me.cmdExtrato.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExtrato.Size = New System.Drawing.Size(67, 57)
		Me.cmdExtrato.TabIndex = 8
		Me.cmdExtrato.Text = "E&xtrato"
		Me.cmdExtrato.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdExtrato.UseVisualStyleBackColor = False
		Me.cmdProximo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProximo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProximo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdProximo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProximo.Image = CType(resources.GetObject("cmdProximo.Image"), System.Drawing.Image)
		Me.cmdProximo.Location = New System.Drawing.Point(155, 8)
		Me.cmdProximo.Name = "cmdProximo"
		Me.cmdProximo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProximo.Size = New System.Drawing.Size(67, 57)
		Me.cmdProximo.TabIndex = 2
		Me.cmdProximo.Text = "&Próximo"
		Me.cmdProximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdProximo.UseVisualStyleBackColor = False
		Me.cmdHistorico.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHistorico.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdHistorico.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdHistorico.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHistorico.Image = CType(resources.GetObject("cmdHistorico.Image"), System.Drawing.Image)
		Me.cmdHistorico.Location = New System.Drawing.Point(452, 10)
		Me.cmdHistorico.Name = "cmdHistorico"
		Me.cmdHistorico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdHistorico.Size = New System.Drawing.Size(67, 57)
		Me.cmdHistorico.TabIndex = 7
		Me.cmdHistorico.Text = "&Histórico"
		Me.cmdHistorico.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdHistorico.UseVisualStyleBackColor = False
		Me.cmdReclamacao.BackColor = System.Drawing.SystemColors.Control
		Me.cmdReclamacao.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdReclamacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdReclamacao.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReclamacao.Image = CType(resources.GetObject("cmdReclamacao.Image"), System.Drawing.Image)
		Me.cmdReclamacao.Location = New System.Drawing.Point(374, 9)
		Me.cmdReclamacao.Name = "cmdReclamacao"
		Me.cmdReclamacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReclamacao.Size = New System.Drawing.Size(72, 57)
		Me.cmdReclamacao.TabIndex = 6
		Me.cmdReclamacao.Text = "&Reclamação"
		Me.cmdReclamacao.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdReclamacao.UseVisualStyleBackColor = False
		Me.cmdReclamacao.Visible = False
		Me.cmdServicos.BackColor = System.Drawing.SystemColors.Control
		Me.cmdServicos.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdServicos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdServicos.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdServicos.Image = CType(resources.GetObject("cmdServicos.Image"), System.Drawing.Image)
		Me.cmdServicos.Location = New System.Drawing.Point(301, 9)
		Me.cmdServicos.Name = "cmdServicos"
		Me.cmdServicos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdServicos.Size = New System.Drawing.Size(67, 57)
		Me.cmdServicos.TabIndex = 5
		Me.cmdServicos.Text = "S&erviços"
		Me.cmdServicos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdServicos.UseVisualStyleBackColor = False
		Me.cmdServicos.Visible = False
		Me.cmdAnterior.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAnterior.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAnterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAnterior.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAnterior.Image = CType(resources.GetObject("cmdAnterior.Image"), System.Drawing.Image)
		Me.cmdAnterior.Location = New System.Drawing.Point(82, 9)
		Me.cmdAnterior.Name = "cmdAnterior"
		Me.cmdAnterior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAnterior.Size = New System.Drawing.Size(67, 57)
		Me.cmdAnterior.TabIndex = 1
		Me.cmdAnterior.Text = "&Anterior"
		Me.cmdAnterior.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdAnterior.UseVisualStyleBackColor = False
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Image = CType(resources.GetObject("cmdSalvar.Image"), System.Drawing.Image)
		Me.cmdSalvar.Location = New System.Drawing.Point(228, 9)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(67, 57)
		Me.cmdSalvar.TabIndex = 4
		Me.cmdSalvar.Text = "&Salvar"
		Me.cmdSalvar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdSalvar.UseVisualStyleBackColor = False
		Me.cmdLocalizar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizar.Image = CType(resources.GetObject("cmdLocalizar.Image"), System.Drawing.Image)
		Me.cmdLocalizar.Location = New System.Drawing.Point(5, 9)
		Me.cmdLocalizar.Name = "cmdLocalizar"
		Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizar.Size = New System.Drawing.Size(67, 57)
		Me.cmdLocalizar.TabIndex = 3
		Me.cmdLocalizar.Text = "&Localizar"
		Me.cmdLocalizar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizar.UseVisualStyleBackColor = False
		Me.SSTab1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage3)
		Me.SSTab1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
		Me.SSTab1.Location = New System.Drawing.Point(6, 69)
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.SelectedIndex = 0
		Me.SSTab1.Size = New System.Drawing.Size(836, 275)
		Me.SSTab1.TabIndex = 12
		Me._SSTab1_TabPage0.Controls.Add(Me.txtAviso)
		Me._SSTab1_TabPage0.Controls.Add(Me._fmeAux_18)
		Me._SSTab1_TabPage0.Controls.Add(Me._fmeAux_13)
		Me._SSTab1_TabPage0.Controls.Add(Me._fmeAux_12)
		Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
		Me._SSTab1_TabPage0.Size = New System.Drawing.Size(828, 249)
		Me._SSTab1_TabPage0.TabIndex = 0
		Me._SSTab1_TabPage0.Text = "Unidade Consumidora"
		Me.txtAviso.AcceptsReturn = True
		Me.txtAviso.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.txtAviso.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtAviso.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAviso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAviso.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAviso.Location = New System.Drawing.Point(72, 88)
		Me.txtAviso.MaxLength = 0
		Me.txtAviso.Multiline = True
		Me.txtAviso.Name = "txtAviso"
		Me.txtAviso.ReadOnly = True
		Me.txtAviso.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAviso.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtAviso.Size = New System.Drawing.Size(729, 19)
		Me.txtAviso.TabIndex = 34
		Me.txtAviso.TabStop = False
		Me.txtAviso.Visible = False
		Me._fmeAux_18.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_18.Controls.Add(Me.txtCdCane)
		Me._fmeAux_18.Controls.Add(Me.txtTarifa)
		Me._fmeAux_18.Controls.Add(Me.txtRegiao)
		Me._fmeAux_18.Controls.Add(Me.txtFaseUc)
		Me._fmeAux_18.Controls.Add(Me.txtSituacao)
		Me._fmeAux_18.Controls.Add(Me.txtAg)
		Me._fmeAux_18.Controls.Add(Me.txtCC)
		Me._fmeAux_18.Controls.Add(Me.fmeFaturas)
		Me._fmeAux_18.Controls.Add(Me.txtIdCnae)
		Me._fmeAux_18.Controls.Add(Me.txtDescrCnae)
		Me._fmeAux_18.Controls.Add(Me.txtBanco)
		Me._fmeAux_18.Controls.Add(Me._lblAuxi_19)
		Me._fmeAux_18.Controls.Add(Me._lblAuxi_21)
		Me._fmeAux_18.Controls.Add(Me._lblAuxi_102)
		Me._fmeAux_18.Controls.Add(Me._lblAuxi_18)
		Me._fmeAux_18.Controls.Add(Me._lblAuxi_23)
		Me._fmeAux_18.Controls.Add(Me._lblAuxi_25)
		Me._fmeAux_18.Controls.Add(Me._lblAuxi_24)
		Me._fmeAux_18.Controls.Add(Me._lblAuxi_22)
		Me._fmeAux_18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(_fmeAux_18, CType(18, Short))
		Me._fmeAux_18.Location = New System.Drawing.Point(4, 191)
		Me._fmeAux_18.Name = "_fmeAux_18"
		Me._fmeAux_18.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_18.Size = New System.Drawing.Size(827, 62)
		Me._fmeAux_18.TabIndex = 57
		Me._fmeAux_18.TabStop = False
		Me._fmeAux_18.Text = "Outros"
		Me.txtCdCane.AcceptsReturn = True
		Me.txtCdCane.BackColor = System.Drawing.SystemColors.Control
		Me.txtCdCane.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCdCane.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCdCane.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCdCane.Location = New System.Drawing.Point(124, 11)
		Me.txtCdCane.MaxLength = 0
		Me.txtCdCane.Name = "txtCdCane"
		Me.txtCdCane.ReadOnly = True
		Me.txtCdCane.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCdCane.Size = New System.Drawing.Size(65, 21)
		Me.txtCdCane.TabIndex = 313
		Me.txtCdCane.TabStop = False
		Me.txtCdCane.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtRegiao.AcceptsReturn = True
		Me.txtRegiao.BackColor = System.Drawing.SystemColors.Control
		Me.txtRegiao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRegiao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRegiao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRegiao.Location = New System.Drawing.Point(570, 11)
		Me.txtRegiao.MaxLength = 0
		Me.txtRegiao.Name = "txtRegiao"
		Me.txtRegiao.ReadOnly = True
		Me.txtRegiao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRegiao.Size = New System.Drawing.Size(103, 21)
		Me.txtRegiao.TabIndex = 64
		Me.txtRegiao.TabStop = False
		Me.txtFaseUc.AcceptsReturn = True
		Me.txtFaseUc.BackColor = System.Drawing.SystemColors.Control
		Me.txtFaseUc.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFaseUc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFaseUc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFaseUc.Location = New System.Drawing.Point(723, 36)
		Me.txtFaseUc.MaxLength = 0
		Me.txtFaseUc.Name = "txtFaseUc"
		Me.txtFaseUc.ReadOnly = True
		Me.txtFaseUc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFaseUc.Size = New System.Drawing.Size(98, 21)
		Me.txtFaseUc.TabIndex = 74
		Me.txtFaseUc.TabStop = False
		Me.txtFaseUc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtSituacao.AcceptsReturn = True
		Me.txtSituacao.BackColor = System.Drawing.SystemColors.Control
		Me.txtSituacao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSituacao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSituacao.Location = New System.Drawing.Point(723, 11)
		Me.txtSituacao.MaxLength = 0
		Me.txtSituacao.Name = "txtSituacao"
		Me.txtSituacao.ReadOnly = True
		Me.txtSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSituacao.Size = New System.Drawing.Size(98, 21)
		Me.txtSituacao.TabIndex = 66
		Me.txtSituacao.TabStop = False
		Me.txtSituacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtAg.AcceptsReturn = True
		Me.txtAg.BackColor = System.Drawing.SystemColors.Control
		Me.txtAg.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAg.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAg.Location = New System.Drawing.Point(483, 36)
		Me.txtAg.MaxLength = 0
		Me.txtAg.Name = "txtAg"
		Me.txtAg.ReadOnly = True
		Me.txtAg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAg.Size = New System.Drawing.Size(41, 21)
		Me.txtAg.TabIndex = 70
		Me.txtAg.TabStop = False
		Me.txtCC.AcceptsReturn = True
		Me.txtCC.BackColor = System.Drawing.SystemColors.Control
		Me.txtCC.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCC.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCC.Location = New System.Drawing.Point(570, 36)
		Me.txtCC.MaxLength = 0
		Me.txtCC.Name = "txtCC"
		Me.txtCC.ReadOnly = True
		Me.txtCC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCC.Size = New System.Drawing.Size(103, 21)
		Me.txtCC.TabIndex = 72
		Me.txtCC.TabStop = False
		Me.txtIdCnae.AcceptsReturn = True
		Me.txtIdCnae.BackColor = System.Drawing.SystemColors.Control
		Me.txtIdCnae.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdCnae.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtIdCnae.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdCnae.Location = New System.Drawing.Point(57, 11)
		Me.txtIdCnae.MaxLength = 0
		Me.txtIdCnae.Name = "txtIdCnae"
		Me.txtIdCnae.ReadOnly = True
		Me.txtIdCnae.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdCnae.Size = New System.Drawing.Size(65, 21)
		Me.txtIdCnae.TabIndex = 59
		Me.txtIdCnae.TabStop = False
		Me.txtIdCnae.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtDescrCnae.AcceptsReturn = True
		Me.txtDescrCnae.BackColor = System.Drawing.SystemColors.Control
		Me.txtDescrCnae.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDescrCnae.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDescrCnae.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDescrCnae.Location = New System.Drawing.Point(190, 11)
		Me.txtDescrCnae.MaxLength = 0
		Me.txtDescrCnae.Name = "txtDescrCnae"
		Me.txtDescrCnae.ReadOnly = True
		Me.txtDescrCnae.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDescrCnae.Size = New System.Drawing.Size(269, 21)
		Me.txtDescrCnae.TabIndex = 60
		Me.txtDescrCnae.TabStop = False
		Me.txtBanco.AcceptsReturn = True
		Me.txtBanco.BackColor = System.Drawing.SystemColors.Control
		Me.txtBanco.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBanco.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBanco.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBanco.Location = New System.Drawing.Point(57, 36)
		Me.txtBanco.MaxLength = 0
		Me.txtBanco.Name = "txtBanco"
		Me.txtBanco.ReadOnly = True
		Me.txtBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBanco.Size = New System.Drawing.Size(402, 21)
		Me.txtBanco.TabIndex = 68
		Me.txtBanco.TabStop = False
		Me.txtBanco.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me._lblAuxi_19.AutoSize = True
		Me._lblAuxi_19.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_19.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAuxi.SetIndex(_lblAuxi_19, CType(19, Short))
		Me._lblAuxi_19.Location = New System.Drawing.Point(463, 15)
		Me._lblAuxi_19.Name = "_lblAuxi_19"
		Me._lblAuxi_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_19.Size = New System.Drawing.Size(39, 13)
		Me._lblAuxi_19.TabIndex = 61
		Me._lblAuxi_19.Text = "Tarifa:"
		Me._lblAuxi_21.AutoSize = True
		Me._lblAuxi_21.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_21.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_21.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAuxi.SetIndex(_lblAuxi_21, CType(21, Short))
		Me._lblAuxi_21.Location = New System.Drawing.Point(531, 15)
		Me._lblAuxi_21.Name = "_lblAuxi_21"
		Me._lblAuxi_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_21.Size = New System.Drawing.Size(44, 13)
		Me._lblAuxi_21.TabIndex = 63
		Me._lblAuxi_21.Text = "Região:"
		Me._lblAuxi_102.AutoSize = True
		Me._lblAuxi_102.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_102.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_102.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_102.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAuxi.SetIndex(_lblAuxi_102, CType(102, Short))
		Me._lblAuxi_102.Location = New System.Drawing.Point(678, 42)
		Me._lblAuxi_102.Name = "_lblAuxi_102"
		Me._lblAuxi_102.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_102.Size = New System.Drawing.Size(34, 13)
		Me._lblAuxi_102.TabIndex = 73
		Me._lblAuxi_102.Text = "Fase:"
		Me._lblAuxi_18.AutoSize = True
		Me._lblAuxi_18.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAuxi.SetIndex(_lblAuxi_18, CType(18, Short))
		Me._lblAuxi_18.Location = New System.Drawing.Point(678, 15)
		Me._lblAuxi_18.Name = "_lblAuxi_18"
		Me._lblAuxi_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_18.Size = New System.Drawing.Size(52, 13)
		Me._lblAuxi_18.TabIndex = 65
		Me._lblAuxi_18.Text = "Situação:"
		Me._lblAuxi_23.AutoSize = True
		Me._lblAuxi_23.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_23.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxi.SetIndex(_lblAuxi_23, CType(23, Short))
		Me._lblAuxi_23.Location = New System.Drawing.Point(4, 39)
		Me._lblAuxi_23.Name = "_lblAuxi_23"
		Me._lblAuxi_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_23.Size = New System.Drawing.Size(40, 13)
		Me._lblAuxi_23.TabIndex = 67
		Me._lblAuxi_23.Text = "Banco:"
		Me._lblAuxi_25.AutoSize = True
		Me._lblAuxi_25.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_25.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_25.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxi.SetIndex(_lblAuxi_25, CType(25, Short))
		Me._lblAuxi_25.Location = New System.Drawing.Point(531, 40)
		Me._lblAuxi_25.Name = "_lblAuxi_25"
		Me._lblAuxi_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_25.Size = New System.Drawing.Size(37, 13)
		Me._lblAuxi_25.TabIndex = 71
		Me._lblAuxi_25.Text = "C./C.:"
		Me._lblAuxi_24.AutoSize = True
		Me._lblAuxi_24.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_24.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxi.SetIndex(_lblAuxi_24, CType(24, Short))
		Me._lblAuxi_24.Location = New System.Drawing.Point(463, 40)
		Me._lblAuxi_24.Name = "_lblAuxi_24"
		Me._lblAuxi_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_24.Size = New System.Drawing.Size(28, 13)
		Me._lblAuxi_24.TabIndex = 69
		Me._lblAuxi_24.Text = "Ag.:"
		Me._lblAuxi_22.AutoSize = True
		Me._lblAuxi_22.BackColor = System.Drawing.Color.Transparent
		Me._lblAuxi_22.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_22.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAuxi.SetIndex(_lblAuxi_22, CType(22, Short))
		Me._lblAuxi_22.Location = New System.Drawing.Point(4, 14)
		Me._lblAuxi_22.Name = "_lblAuxi_22"
		Me._lblAuxi_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_22.Size = New System.Drawing.Size(38, 13)
		Me._lblAuxi_22.TabIndex = 58
		Me._lblAuxi_22.Text = "CNAE:"
		Me._fmeAux_13.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_13.Controls.Add(Me.txtSGD)
		Me._fmeAux_13.Controls.Add(Me.lblSGD)
		Me._fmeAux_13.Controls.Add(Me.txtDistritoU)
		Me._fmeAux_13.Controls.Add(Me.txtNumeroU)
		Me._fmeAux_13.Controls.Add(Me.txtCidadeU)
		Me._fmeAux_13.Controls.Add(Me.txtEndU)
		Me._fmeAux_13.Controls.Add(Me.txtQuadraU)
		Me._fmeAux_13.Controls.Add(Me.txtLoteU)
		Me._fmeAux_13.Controls.Add(Me.txtUfU)
		Me._fmeAux_13.Controls.Add(Me.txtCepU)
		Me._fmeAux_13.Controls.Add(Me.cmdBuscaEndUc)
		Me._fmeAux_13.Controls.Add(Me.txtComplementoU)
		Me._fmeAux_13.Controls.Add(Me.txtBairroU)
		Me._fmeAux_13.Controls.Add(Me._lblAuxi_10)
		Me._fmeAux_13.Controls.Add(Me._lblAuxi_12)
		Me._fmeAux_13.Controls.Add(Me._lblAuxi_11)
		Me._fmeAux_13.Controls.Add(Me._lblAuxi_8)
		Me._fmeAux_13.Controls.Add(Me._lblAuxi_13)
		Me._fmeAux_13.Controls.Add(Me._lblAuxi_14)
		Me._fmeAux_13.Controls.Add(Me._lblAuxi_16)
		Me._fmeAux_13.Controls.Add(Me._lblAuxi_17)
		Me._fmeAux_13.Controls.Add(Me._lblAuxi_15)
		Me._fmeAux_13.Controls.Add(Me._lblAuxi_9)
		Me._fmeAux_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(_fmeAux_13, CType(13, Short))
		Me._fmeAux_13.Location = New System.Drawing.Point(4, 90)
		Me._fmeAux_13.Name = "_fmeAux_13"
		Me._fmeAux_13.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_13.Size = New System.Drawing.Size(827, 92)
		Me._fmeAux_13.TabIndex = 35
		Me._fmeAux_13.TabStop = False
		Me._fmeAux_13.Text = "Endereço"
		Me.txtDistritoU.AcceptsReturn = True
		Me.txtDistritoU.BackColor = System.Drawing.SystemColors.Control
		Me.txtDistritoU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDistritoU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDistritoU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDistritoU.Location = New System.Drawing.Point(503, 42)
		Me.txtDistritoU.MaxLength = 0
		Me.txtDistritoU.Name = "txtDistritoU"
		Me.txtDistritoU.ReadOnly = True
		Me.txtDistritoU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDistritoU.Size = New System.Drawing.Size(146, 21)
		Me.txtDistritoU.TabIndex = 52
		Me.txtDistritoU.TabStop = False
		Me.txtNumeroU.AcceptsReturn = True
		Me.txtNumeroU.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumeroU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumeroU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNumeroU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumeroU.Location = New System.Drawing.Point(503, 19)
		Me.txtNumeroU.MaxLength = 10
		Me.txtNumeroU.Name = "txtNumeroU"
		Me.txtNumeroU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumeroU.Size = New System.Drawing.Size(33, 21)
		Me.txtNumeroU.TabIndex = 40
		Me.txtNumeroU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtCidadeU.AcceptsReturn = True
		Me.txtCidadeU.BackColor = System.Drawing.SystemColors.Control
		Me.txtCidadeU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCidadeU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCidadeU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCidadeU.Location = New System.Drawing.Point(57, 42)
		Me.txtCidadeU.MaxLength = 0
		Me.txtCidadeU.Name = "txtCidadeU"
		Me.txtCidadeU.ReadOnly = True
		Me.txtCidadeU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCidadeU.Size = New System.Drawing.Size(402, 21)
		Me.txtCidadeU.TabIndex = 50
		Me.txtCidadeU.TabStop = False
		Me.txtEndU.AcceptsReturn = True
		Me.txtEndU.BackColor = System.Drawing.SystemColors.Control
		Me.txtEndU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEndU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtEndU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEndU.Location = New System.Drawing.Point(57, 19)
		Me.txtEndU.MaxLength = 0
		Me.txtEndU.Name = "txtEndU"
		Me.txtEndU.ReadOnly = True
		Me.txtEndU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEndU.Size = New System.Drawing.Size(375, 21)
		Me.txtEndU.TabIndex = 37
		Me.txtEndU.TabStop = False
		Me.txtQuadraU.AcceptsReturn = True
		Me.txtQuadraU.BackColor = System.Drawing.SystemColors.Window
		Me.txtQuadraU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtQuadraU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtQuadraU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtQuadraU.Location = New System.Drawing.Point(643, 19)
		Me.txtQuadraU.MaxLength = 6
		Me.txtQuadraU.Name = "txtQuadraU"
		Me.txtQuadraU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtQuadraU.Size = New System.Drawing.Size(33, 21)
		Me.txtQuadraU.TabIndex = 44
		Me.txtQuadraU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtLoteU.AcceptsReturn = True
		Me.txtLoteU.BackColor = System.Drawing.SystemColors.Window
		Me.txtLoteU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLoteU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLoteU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLoteU.Location = New System.Drawing.Point(565, 19)
		Me.txtLoteU.MaxLength = 6
		Me.txtLoteU.Name = "txtLoteU"
		Me.txtLoteU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLoteU.Size = New System.Drawing.Size(33, 21)
		Me.txtLoteU.TabIndex = 42
		Me.txtLoteU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtUfU.AcceptsReturn = True
		Me.txtUfU.BackColor = System.Drawing.SystemColors.Control
		Me.txtUfU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUfU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtUfU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUfU.Location = New System.Drawing.Point(696, 19)
		Me.txtUfU.MaxLength = 0
		Me.txtUfU.Name = "txtUfU"
		Me.txtUfU.ReadOnly = True
		Me.txtUfU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUfU.Size = New System.Drawing.Size(25, 21)
		Me.txtUfU.TabIndex = 46
		Me.txtUfU.TabStop = False
		Me.txtUfU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtCepU.AcceptsReturn = True
		Me.txtCepU.BackColor = System.Drawing.SystemColors.Control
		Me.txtCepU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCepU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCepU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCepU.Location = New System.Drawing.Point(749, 19)
		Me.txtCepU.MaxLength = 0
		Me.txtCepU.Name = "txtCepU"
		Me.txtCepU.ReadOnly = True
		Me.txtCepU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCepU.Size = New System.Drawing.Size(73, 21)
		Me.txtCepU.TabIndex = 48
		Me.txtCepU.TabStop = False
		Me.txtCepU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtComplementoU.AcceptsReturn = True
		Me.txtComplementoU.BackColor = System.Drawing.SystemColors.Window
		Me.txtComplementoU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtComplementoU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtComplementoU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtComplementoU.Location = New System.Drawing.Point(57, 65)
		Me.txtComplementoU.MaxLength = 100
		Me.txtComplementoU.Name = "txtComplementoU"
		Me.txtComplementoU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtComplementoU.Size = New System.Drawing.Size(402, 21)
		Me.txtComplementoU.TabIndex = 56
		Me.txtBairroU.AcceptsReturn = True
		Me.txtBairroU.BackColor = System.Drawing.SystemColors.Control
		Me.txtBairroU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBairroU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBairroU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBairroU.Location = New System.Drawing.Point(690, 42)
		Me.txtBairroU.MaxLength = 0
		Me.txtBairroU.Name = "txtBairroU"
		Me.txtBairroU.ReadOnly = True
		Me.txtBairroU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBairroU.Size = New System.Drawing.Size(132, 21)
		Me.txtBairroU.TabIndex = 54
		Me.txtBairroU.TabStop = False
		Me._lblAuxi_10.AutoSize = True
		Me._lblAuxi_10.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxi.SetIndex(_lblAuxi_10, CType(10, Short))
		Me._lblAuxi_10.Location = New System.Drawing.Point(463, 46)
		Me._lblAuxi_10.Name = "_lblAuxi_10"
		Me._lblAuxi_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_10.Size = New System.Drawing.Size(45, 13)
		Me._lblAuxi_10.TabIndex = 51
		Me._lblAuxi_10.Text = "Distrito:"
		Me._lblAuxi_12.AutoSize = True
		Me._lblAuxi_12.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxi.SetIndex(_lblAuxi_12, CType(12, Short))
		Me._lblAuxi_12.Location = New System.Drawing.Point(463, 23)
		Me._lblAuxi_12.Name = "_lblAuxi_12"
		Me._lblAuxi_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_12.Size = New System.Drawing.Size(23, 13)
		Me._lblAuxi_12.TabIndex = 39
		Me._lblAuxi_12.Text = "Nº:"
		Me._lblAuxi_11.AutoSize = True
		Me._lblAuxi_11.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAuxi.SetIndex(_lblAuxi_11, CType(11, Short))
		Me._lblAuxi_11.Location = New System.Drawing.Point(4, 46)
		Me._lblAuxi_11.Name = "_lblAuxi_11"
		Me._lblAuxi_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_11.Size = New System.Drawing.Size(54, 13)
		Me._lblAuxi_11.TabIndex = 49
		Me._lblAuxi_11.Text = "Município:"
		Me._lblAuxi_8.AutoSize = True
		Me._lblAuxi_8.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAuxi.SetIndex(_lblAuxi_8, CType(8, Short))
		Me._lblAuxi_8.Location = New System.Drawing.Point(4, 23)
		Me._lblAuxi_8.Name = "_lblAuxi_8"
		Me._lblAuxi_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_8.Size = New System.Drawing.Size(30, 13)
		Me._lblAuxi_8.TabIndex = 36
		Me._lblAuxi_8.Text = "Rua:"
		Me._lblAuxi_13.AutoSize = True
		Me._lblAuxi_13.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAuxi.SetIndex(_lblAuxi_13, CType(13, Short))
		Me._lblAuxi_13.Location = New System.Drawing.Point(539, 23)
		Me._lblAuxi_13.Name = "_lblAuxi_13"
		Me._lblAuxi_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_13.Size = New System.Drawing.Size(32, 13)
		Me._lblAuxi_13.TabIndex = 41
		Me._lblAuxi_13.Text = "Lote:"
		Me._lblAuxi_14.AutoSize = True
		Me._lblAuxi_14.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAuxi.SetIndex(_lblAuxi_14, CType(14, Short))
		Me._lblAuxi_14.Location = New System.Drawing.Point(602, 23)
		Me._lblAuxi_14.Name = "_lblAuxi_14"
		Me._lblAuxi_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_14.Size = New System.Drawing.Size(47, 13)
		Me._lblAuxi_14.TabIndex = 43
		Me._lblAuxi_14.Text = "Quadra:"
		Me._lblAuxi_16.AutoSize = True
		Me._lblAuxi_16.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAuxi.SetIndex(_lblAuxi_16, CType(16, Short))
		Me._lblAuxi_16.Location = New System.Drawing.Point(678, 23)
		Me._lblAuxi_16.Name = "_lblAuxi_16"
		Me._lblAuxi_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_16.Size = New System.Drawing.Size(24, 13)
		Me._lblAuxi_16.TabIndex = 45
		Me._lblAuxi_16.Text = "UF:"
		Me._lblAuxi_17.AutoSize = True
		Me._lblAuxi_17.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_17.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAuxi.SetIndex(_lblAuxi_17, CType(17, Short))
		Me._lblAuxi_17.Location = New System.Drawing.Point(725, 23)
		Me._lblAuxi_17.Name = "_lblAuxi_17"
		Me._lblAuxi_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_17.Size = New System.Drawing.Size(30, 13)
		Me._lblAuxi_17.TabIndex = 47
		Me._lblAuxi_17.Text = "CEP:"
		Me._lblAuxi_15.AutoSize = True
		Me._lblAuxi_15.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAuxi.SetIndex(_lblAuxi_15, CType(15, Short))
		Me._lblAuxi_15.Location = New System.Drawing.Point(4, 69)
		Me._lblAuxi_15.Name = "_lblAuxi_15"
		Me._lblAuxi_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAuxi_15.Size = New System.Drawing.Size(44, 13)
		Me._lblAuxi_15.TabIndex = 55
		Me._lblAuxi_15.Text = "Compl.:"
		Me._lblAuxi_9.AutoSize = True
		Me._lblAuxi_9.BackColor = System.Drawing.SystemColors.Control
		Me._lblAuxi_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAuxi_9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblAuxi_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblAuxi.SetIndex(_lblAuxi_9, CType(9, Short))
		Me._lblAuxi_9.Location = New System.Drawing.Point(655, 46)
		Me._lblAuxi_9.Name = "_lblAuxi_9"
	End Sub
#End Region 
End Class
