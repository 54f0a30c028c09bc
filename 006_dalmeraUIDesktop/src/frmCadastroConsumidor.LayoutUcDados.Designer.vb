Partial Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroConsumidor))
        Me.txtDataLigacaoU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataLigacaoU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataLigacaoU.Location = New System.Drawing.Point(85, 17)
        Me.txtDataLigacaoU.MaxLength = 10
        Me.txtDataLigacaoU.Name = "txtDataLigacaoU"
        Me.txtDataLigacaoU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataLigacaoU.Size = New System.Drawing.Size(103, 24)
        Me.txtDataLigacaoU.TabIndex = 321
        Me.txtDataLigacaoU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._lblAux_48.AutoSize = True
        Me._lblAux_48.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_48.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_48, CType(48, Short))
        Me._lblAux_48.Location = New System.Drawing.Point(10, 113)
        Me._lblAux_48.Name = "_lblAux_48"
        Me._lblAux_48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_48.Size = New System.Drawing.Size(70, 17)
        Me._lblAux_48.TabIndex = 330
        Me._lblAux_48.Text = "Religação:"
        Me._lblAux_47.AutoSize = True
        Me._lblAux_47.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_47.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_47, CType(47, Short))
        Me._lblAux_47.Location = New System.Drawing.Point(10, 90)
        Me._lblAux_47.Name = "_lblAux_47"
        Me._lblAux_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_47.Size = New System.Drawing.Size(47, 17)
        Me._lblAux_47.TabIndex = 328
        Me._lblAux_47.Text = "Corte:"
        Me._lblAux_46.AutoSize = True
        Me._lblAux_46.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_46.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_46, CType(46, Short))
        Me._lblAux_46.Location = New System.Drawing.Point(10, 67)
        Me._lblAux_46.Name = "_lblAux_46"
        Me._lblAux_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_46.Size = New System.Drawing.Size(95, 17)
        Me._lblAux_46.TabIndex = 326
        Me._lblAux_46.Text = "Desligamento:"
        Me._lblAux_45.AutoSize = True
        Me._lblAux_45.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_45.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_45, CType(45, Short))
        Me._lblAux_45.Location = New System.Drawing.Point(10, 44)
        Me._lblAux_45.Name = "_lblAux_45"
        Me._lblAux_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_45.Size = New System.Drawing.Size(61, 17)
        Me._lblAux_45.TabIndex = 324
        Me._lblAux_45.Text = "Entrada:"
        Me._lblAux_44.AutoSize = True
        Me._lblAux_44.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_44.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_44, CType(44, Short))
        Me._lblAux_44.Location = New System.Drawing.Point(10, 21)
        Me._lblAux_44.Name = "_lblAux_44"
        Me._lblAux_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_44.Size = New System.Drawing.Size(59, 17)
        Me._lblAux_44.TabIndex = 322
        Me._lblAux_44.Text = "Ligação:"
        Me._fmeAuxUcOutros_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAuxUcOutros_0.Controls.Add(Me.txtInscEstadU)
        Me._fmeAuxUcOutros_0.Controls.Add(Me.txtCpfU)
        Me._fmeAuxUcOutros_0.Controls.Add(Me.txtRgU)
        Me._fmeAuxUcOutros_0.Controls.Add(Me.txtCnpjU)
        Me._fmeAuxUcOutros_0.Controls.Add(Me.opbFisicaU)
        Me._fmeAuxUcOutros_0.Controls.Add(Me.opbJuridicaU)
        Me._fmeAuxUcOutros_0.Controls.Add(Me._lblAux_63)
        Me._fmeAuxUcOutros_0.Controls.Add(Me._lblAux_89)
        Me._fmeAuxUcOutros_0.Controls.Add(Me._lblAux_91)
        Me._fmeAuxUcOutros_0.Controls.Add(Me._lblAux_90)
        Me._fmeAuxUcOutros_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAuxUcOutros.SetIndex(Me._fmeAuxUcOutros_0, CType(0, Short))
        Me._fmeAuxUcOutros_0.Location = New System.Drawing.Point(11, 180)
        Me._fmeAuxUcOutros_0.Name = "_fmeAuxUcOutros_0"
        Me._fmeAuxUcOutros_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAuxUcOutros_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAuxUcOutros_0.Size = New System.Drawing.Size(234, 139)
        Me._fmeAuxUcOutros_0.TabIndex = 306
        Me._fmeAuxUcOutros_0.TabStop = False
        Me.txtInscEstadU.AcceptsReturn = True
        Me.txtInscEstadU.BackColor = System.Drawing.SystemColors.Window
        Me.txtInscEstadU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInscEstadU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInscEstadU.Location = New System.Drawing.Point(58, 104)
        Me.txtInscEstadU.MaxLength = 25
        Me.txtInscEstadU.Name = "txtInscEstadU"
        Me.txtInscEstadU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInscEstadU.Size = New System.Drawing.Size(170, 24)
        Me.txtInscEstadU.TabIndex = 310
        Me.txtInscEstadU.Text = " "
        Me.txtInscEstadU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCpfU.AcceptsReturn = True
        Me.txtCpfU.BackColor = System.Drawing.SystemColors.Window
        Me.txtCpfU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCpfU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCpfU.Location = New System.Drawing.Point(58, 58)
        Me.txtCpfU.MaxLength = 14
        Me.txtCpfU.Name = "txtCpfU"
        Me.txtCpfU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCpfU.Size = New System.Drawing.Size(170, 24)
        Me.txtCpfU.TabIndex = 309
        Me.txtCpfU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtRgU.AcceptsReturn = True
        Me.txtRgU.BackColor = System.Drawing.SystemColors.Window
        Me.txtRgU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRgU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRgU.Location = New System.Drawing.Point(58, 35)
        Me.txtRgU.MaxLength = 25
        Me.txtRgU.Name = "txtRgU"
        Me.txtRgU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRgU.Size = New System.Drawing.Size(170, 24)
        Me.txtRgU.TabIndex = 308
        Me.txtRgU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCnpjU.AcceptsReturn = True
        Me.txtCnpjU.BackColor = System.Drawing.SystemColors.Window
        Me.txtCnpjU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCnpjU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCnpjU.Location = New System.Drawing.Point(58, 81)
        Me.txtCnpjU.MaxLength = 18
        Me.txtCnpjU.Name = "txtCnpjU"
        Me.txtCnpjU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCnpjU.Size = New System.Drawing.Size(170, 24)
        Me.txtCnpjU.TabIndex = 307
        Me.txtCnpjU.Text = " "
        Me.txtCnpjU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.opbFisicaU.BackColor = System.Drawing.SystemColors.Control
        Me.opbFisicaU.Checked = True
        Me.opbFisicaU.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbFisicaU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbFisicaU.Location = New System.Drawing.Point(56, 10)
        Me.opbFisicaU.Name = "opbFisicaU"
        Me.opbFisicaU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbFisicaU.Size = New System.Drawing.Size(57, 24)
        Me.opbFisicaU.TabIndex = 311
        Me.opbFisicaU.TabStop = True
        Me.opbFisicaU.Text = "Física"
        Me.opbFisicaU.UseVisualStyleBackColor = False
        Me.opbJuridicaU.BackColor = System.Drawing.SystemColors.Control
        Me.opbJuridicaU.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbJuridicaU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbJuridicaU.Location = New System.Drawing.Point(137, 10)
        Me.opbJuridicaU.Name = "opbJuridicaU"
        Me.opbJuridicaU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbJuridicaU.Size = New System.Drawing.Size(64, 24)
        Me.opbJuridicaU.TabIndex = 312
        Me.opbJuridicaU.TabStop = True
        Me.opbJuridicaU.Text = "Jurídica"
        Me.opbJuridicaU.UseVisualStyleBackColor = False
        Me._lblAux_63.AutoSize = True
        Me._lblAux_63.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_63.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_63.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_63, CType(63, Short))
        Me._lblAux_63.Location = New System.Drawing.Point(5, 39)
        Me._lblAux_63.Name = "_lblAux_63"
        Me._lblAux_63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_63.Size = New System.Drawing.Size(39, 17)
        Me._lblAux_63.TabIndex = 316
        Me._lblAux_63.Text = "R.G.:"
        Me._lblAux_89.AutoSize = True
        Me._lblAux_89.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_89.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_89.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_89, CType(89, Short))
        Me._lblAux_89.Location = New System.Drawing.Point(5, 62)
        Me._lblAux_89.Name = "_lblAux_89"
        Me._lblAux_89.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_89.Size = New System.Drawing.Size(49, 17)
        Me._lblAux_89.TabIndex = 315
        Me._lblAux_89.Text = "C.P.F.:"
        Me._lblAux_91.AutoSize = True
        Me._lblAux_91.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_91.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_91.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_91, CType(91, Short))
        Me._lblAux_91.Location = New System.Drawing.Point(5, 108)
        Me._lblAux_91.Name = "_lblAux_91"
        Me._lblAux_91.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_91.Size = New System.Drawing.Size(33, 17)
        Me._lblAux_91.TabIndex = 314
        Me._lblAux_91.Text = "I.E.:"
        Me._lblAux_90.AutoSize = True
        Me._lblAux_90.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_90.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_90.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_90, CType(90, Short))
        Me._lblAux_90.Location = New System.Drawing.Point(5, 85)
        Me._lblAux_90.Name = "_lblAux_90"
        Me._lblAux_90.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_90.Size = New System.Drawing.Size(61, 17)
        Me._lblAux_90.TabIndex = 313
        Me._lblAux_90.Text = "C.N.P.J.:"
        Me._fmeAuxUcDados_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAuxUcDados_2.Controls.Add(Me.chkPeriodoTeste)
        Me._fmeAuxUcDados_2.Controls.Add(Me.txtDtDemandaContrU)
        Me._fmeAuxUcDados_2.Controls.Add(Me.txtDemandaContrPU)
        Me._fmeAuxUcDados_2.Controls.Add(Me.txtDemandaContrFPU)
        Me._fmeAuxUcDados_2.Controls.Add(Me.txtDemandaAnteriorContrFPU)
        Me._fmeAuxUcDados_2.Controls.Add(Me.txtDemandaAnteriorContrPU)
        Me._fmeAuxUcDados_2.Controls.Add(Me.dtpPTesteMesAnoIni)
        Me._fmeAuxUcDados_2.Controls.Add(Me.dtpPTesteMesAnoFim)
        Me._fmeAuxUcDados_2.Controls.Add(Me._lblAux_122)
        Me._fmeAuxUcDados_2.Controls.Add(Me._lblAux_118)
        Me._fmeAuxUcDados_2.Controls.Add(Me._lblAux_174)
        Me._fmeAuxUcDados_2.Controls.Add(Me._lblAux_173)
        Me._fmeAuxUcDados_2.Controls.Add(Me._lblAux_162)
        Me._fmeAuxUcDados_2.Controls.Add(Me._lblAux_121)
        Me._fmeAuxUcDados_2.Controls.Add(Me._lblAux_120)
        Me._fmeAuxUcDados_2.Controls.Add(Me._lblAux_119)
        Me._fmeAuxUcDados_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAuxUcDados.SetIndex(Me._fmeAuxUcDados_2, CType(2, Short))
        Me._fmeAuxUcDados_2.Location = New System.Drawing.Point(9, 74)
        Me._fmeAuxUcDados_2.Name = "_fmeAuxUcDados_2"
        Me._fmeAuxUcDados_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAuxUcDados_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAuxUcDados_2.Size = New System.Drawing.Size(439, 103)
        Me._fmeAuxUcDados_2.TabIndex = 140
        Me._fmeAuxUcDados_2.TabStop = False
        Me.chkPeriodoTeste.BackColor = System.Drawing.SystemColors.Control
        Me.chkPeriodoTeste.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPeriodoTeste.Enabled = False
        Me.chkPeriodoTeste.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPeriodoTeste.Location = New System.Drawing.Point(8, 52)
        Me.chkPeriodoTeste.Name = "chkPeriodoTeste"
        Me.chkPeriodoTeste.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPeriodoTeste.Size = New System.Drawing.Size(124, 20)
        Me.chkPeriodoTeste.TabIndex = 291
        Me.chkPeriodoTeste.Text = "Período de Teste"
        Me.chkPeriodoTeste.UseVisualStyleBackColor = False
        Me.txtDtDemandaContrU.AcceptsReturn = True
        Me.txtDtDemandaContrU.BackColor = System.Drawing.SystemColors.Window
        Me.txtDtDemandaContrU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDtDemandaContrU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDtDemandaContrU.Location = New System.Drawing.Point(8, 26)
        Me.txtDtDemandaContrU.MaxLength = 10
        Me.txtDtDemandaContrU.Name = "txtDtDemandaContrU"
        Me.txtDtDemandaContrU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDtDemandaContrU.Size = New System.Drawing.Size(120, 24)
        Me.txtDtDemandaContrU.TabIndex = 290
        Me.txtDtDemandaContrU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDemandaContrPU.AcceptsReturn = True
        Me.txtDemandaContrPU.BackColor = System.Drawing.SystemColors.Window
        Me.txtDemandaContrPU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDemandaContrPU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDemandaContrPU.Location = New System.Drawing.Point(273, 26)
        Me.txtDemandaContrPU.MaxLength = 0
        Me.txtDemandaContrPU.Name = "txtDemandaContrPU"
        Me.txtDemandaContrPU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDemandaContrPU.Size = New System.Drawing.Size(79, 24)
        Me.txtDemandaContrPU.TabIndex = 289
        Me.txtDemandaContrPU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDemandaContrFPU.AcceptsReturn = True
        Me.txtDemandaContrFPU.BackColor = System.Drawing.SystemColors.Window
        Me.txtDemandaContrFPU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDemandaContrFPU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDemandaContrFPU.Location = New System.Drawing.Point(355, 26)
        Me.txtDemandaContrFPU.MaxLength = 0
        Me.txtDemandaContrFPU.Name = "txtDemandaContrFPU"
        Me.txtDemandaContrFPU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDemandaContrFPU.Size = New System.Drawing.Size(79, 24)
        Me.txtDemandaContrFPU.TabIndex = 288
        Me.txtDemandaContrFPU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDemandaAnteriorContrFPU.AcceptsReturn = True
        Me.txtDemandaAnteriorContrFPU.BackColor = System.Drawing.SystemColors.Window
        Me.txtDemandaAnteriorContrFPU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDemandaAnteriorContrFPU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDemandaAnteriorContrFPU.Location = New System.Drawing.Point(355, 68)
        Me.txtDemandaAnteriorContrFPU.MaxLength = 0
        Me.txtDemandaAnteriorContrFPU.Name = "txtDemandaAnteriorContrFPU"
        Me.txtDemandaAnteriorContrFPU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDemandaAnteriorContrFPU.Size = New System.Drawing.Size(79, 24)
        Me.txtDemandaAnteriorContrFPU.TabIndex = 287
        Me.txtDemandaAnteriorContrFPU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtDemandaAnteriorContrPU.AcceptsReturn = True
        Me.txtDemandaAnteriorContrPU.BackColor = System.Drawing.SystemColors.Window
        Me.txtDemandaAnteriorContrPU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDemandaAnteriorContrPU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDemandaAnteriorContrPU.Location = New System.Drawing.Point(273, 68)
        Me.txtDemandaAnteriorContrPU.MaxLength = 0
        Me.txtDemandaAnteriorContrPU.Name = "txtDemandaAnteriorContrPU"
        Me.txtDemandaAnteriorContrPU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDemandaAnteriorContrPU.Size = New System.Drawing.Size(79, 24)
        Me.txtDemandaAnteriorContrPU.TabIndex = 286
        Me.txtDemandaAnteriorContrPU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.dtpPTesteMesAnoIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPTesteMesAnoIni.Location = New System.Drawing.Point(8, 76)
        Me.dtpPTesteMesAnoIni.Name = "dtpPTesteMesAnoIni"
        Me.dtpPTesteMesAnoIni.ShowCheckBox = True
        Me.dtpPTesteMesAnoIni.Size = New System.Drawing.Size(65, 24)
        Me.dtpPTesteMesAnoIni.TabIndex = 292
        Me.dtpPTesteMesAnoFim.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPTesteMesAnoFim.Location = New System.Drawing.Point(96, 76)
        Me.dtpPTesteMesAnoFim.Name = "dtpPTesteMesAnoFim"
        Me.dtpPTesteMesAnoFim.ShowCheckBox = True
        Me.dtpPTesteMesAnoFim.Size = New System.Drawing.Size(65, 24)
        Me.dtpPTesteMesAnoFim.TabIndex = 293
        Me._lblAux_122.AutoSize = True
        Me._lblAux_122.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_122.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_122.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_122, CType(122, Short))
        Me._lblAux_122.Location = New System.Drawing.Point(225, 72)
        Me._lblAux_122.Name = "_lblAux_122"
        Me._lblAux_122.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_122.Size = New System.Drawing.Size(61, 17)
        Me._lblAux_122.TabIndex = 332
        Me._lblAux_122.Text = "Anterior:"
        Me._lblAux_118.AutoSize = True
        Me._lblAux_118.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_118.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_118.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_118, CType(118, Short))
        Me._lblAux_118.Location = New System.Drawing.Point(225, 30)
        Me._lblAux_118.Name = "_lblAux_118"
        Me._lblAux_118.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_118.Size = New System.Drawing.Size(43, 17)
        Me._lblAux_118.TabIndex = 331
        Me._lblAux_118.Text = "Atual:"
        Me._lblAux_174.AutoSize = True
        Me._lblAux_174.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_174.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_174.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_174, CType(174, Short))
        Me._lblAux_174.Location = New System.Drawing.Point(273, 53)
        Me._lblAux_174.Name = "_lblAux_174"
        Me._lblAux_174.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_174.Size = New System.Drawing.Size(63, 17)
        Me._lblAux_174.TabIndex = 319
        Me._lblAux_174.Text = "na Ponta"
        Me._lblAux_173.AutoSize = True
        Me._lblAux_173.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_173.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_173.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_173, CType(173, Short))
        Me._lblAux_173.Location = New System.Drawing.Point(355, 53)
        Me._lblAux_173.Name = "_lblAux_173"
        Me._lblAux_173.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_173.Size = New System.Drawing.Size(94, 17)
        Me._lblAux_173.TabIndex = 318
        Me._lblAux_173.Text = "Fora de Ponta"
        Me._lblAux_162.AutoSize = True
        Me._lblAux_162.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_162.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_162.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_162, CType(162, Short))
        Me._lblAux_162.Location = New System.Drawing.Point(73, 80)
        Me._lblAux_162.Name = "_lblAux_162"
        Me._lblAux_162.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_162.Size = New System.Drawing.Size(28, 17)
        Me._lblAux_162.TabIndex = 294
        Me._lblAux_162.Text = "Até"
        Me._lblAux_121.AutoSize = True
        Me._lblAux_121.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_121.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_121.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_121, CType(121, Short))
        Me._lblAux_121.Location = New System.Drawing.Point(8, 11)
        Me._lblAux_121.Name = "_lblAux_121"
        Me._lblAux_121.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_121.Size = New System.Drawing.Size(159, 17)
        Me._lblAux_121.TabIndex = 285
        Me._lblAux_121.Text = "Data Contrato Demanda"
        Me._lblAux_120.AutoSize = True
        Me._lblAux_120.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_120.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_120.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_120, CType(120, Short))
        Me._lblAux_120.Location = New System.Drawing.Point(355, 11)
        Me._lblAux_120.Name = "_lblAux_120"
        Me._lblAux_120.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_120.Size = New System.Drawing.Size(94, 17)
        Me._lblAux_120.TabIndex = 284
        Me._lblAux_120.Text = "Fora de Ponta"
        Me._lblAux_119.AutoSize = True
        Me._lblAux_119.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_119.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_119.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_119, CType(119, Short))
        Me._lblAux_119.Location = New System.Drawing.Point(273, 11)
        Me._lblAux_119.Name = "_lblAux_119"
        Me._lblAux_119.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_119.Size = New System.Drawing.Size(63, 17)
        Me._lblAux_119.TabIndex = 283
        Me._lblAux_119.Text = "na Ponta"
        Me._fmeAuxUcDados_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAuxUcDados_1.Controls.Add(Me.Label3)
        Me._fmeAuxUcDados_1.Controls.Add(Me.txtConst)
        Me._fmeAuxUcDados_1.Controls.Add(Me.txtIrr_hr_fim)
        Me._fmeAuxUcDados_1.Controls.Add(Me.txtIrr_hr_ini)
        Me._fmeAuxUcDados_1.Controls.Add(Me.txtUniversalNum)
        Me._fmeAuxUcDados_1.Controls.Add(Me.cbxUniversalizacao)
        Me._fmeAuxUcDados_1.Controls.Add(Me.txtLatitude)
        Me._fmeAuxUcDados_1.Controls.Add(Me.txtCiceU)
        Me._fmeAuxUcDados_1.Controls.Add(Me.txtLongitude)
        Me._fmeAuxUcDados_1.Controls.Add(Me.cmbConjuntoU)
        Me._fmeAuxUcDados_1.Controls.Add(Me.txtIdCcee)
        Me._fmeAuxUcDados_1.Controls.Add(Me.cmbTensao)
        Me._fmeAuxUcDados_1.Controls.Add(Me.cmbRegiao)
        Me._fmeAuxUcDados_1.Controls.Add(Me.cmbFaseU)
        Me._fmeAuxUcDados_1.Controls.Add(Me.cmdCarga)
        Me._fmeAuxUcDados_1.Controls.Add(Me.txtCargaU)
        Me._fmeAuxUcDados_1.Controls.Add(Me.txtFpFixoU)
        Me._fmeAuxUcDados_1.Controls.Add(Me.txtTipoUcU)
        Me._fmeAuxUcDados_1.Controls.Add(Me.cmbDiaVencU)
        Me._fmeAuxUcDados_1.Controls.Add(Me.txtAreaU)
        Me._fmeAuxUcDados_1.Controls.Add(Me.txtPerdasU)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_170)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_172)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_171)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_54)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_56)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_53)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_51)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_59)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_52)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_49)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_58)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_62)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_57)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_60)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_61)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_55)
        Me._fmeAuxUcDados_1.Controls.Add(Me._lblAux_50)
        Me._fmeAuxUcDados_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAuxUcDados.SetIndex(Me._fmeAuxUcDados_1, CType(1, Short))
        Me._fmeAuxUcDados_1.Location = New System.Drawing.Point(456, 74)
        Me._fmeAuxUcDados_1.Name = "_fmeAuxUcDados_1"
        Me._fmeAuxUcDados_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAuxUcDados_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAuxUcDados_1.Size = New System.Drawing.Size(365, 245)
        Me._fmeAuxUcDados_1.TabIndex = 110
        Me._fmeAuxUcDados_1.TabStop = False
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(3, 219)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(76, 17)
        Me.Label3.TabIndex = 303
        Me.Label3.Text = "Constante:"
        Me.txtConst.AcceptsReturn = True
        Me.txtConst.BackColor = System.Drawing.SystemColors.Window
        Me.txtConst.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConst.Location = New System.Drawing.Point(66, 216)
        Me.txtConst.MaxLength = 10
        Me.txtConst.Name = "txtConst"
        Me.txtConst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConst.Size = New System.Drawing.Size(70, 24)
        Me.txtConst.TabIndex = 302
        Me.txtConst.Text = " "
        Me.txtConst.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtIrr_hr_fim.AcceptsReturn = True
        Me.txtIrr_hr_fim.BackColor = System.Drawing.SystemColors.Window
        Me.txtIrr_hr_fim.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIrr_hr_fim.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIrr_hr_fim.Location = New System.Drawing.Point(240, 170)
        Me.txtIrr_hr_fim.MaxLength = 0
        Me.txtIrr_hr_fim.Name = "txtIrr_hr_fim"
        Me.txtIrr_hr_fim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIrr_hr_fim.Size = New System.Drawing.Size(46, 24)
        Me.txtIrr_hr_fim.TabIndex = 300
        Me.txtIrr_hr_fim.TabStop = False
        Me.txtIrr_hr_fim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtIrr_hr_ini.AcceptsReturn = True
        Me.txtIrr_hr_ini.BackColor = System.Drawing.SystemColors.Window
        Me.txtIrr_hr_ini.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIrr_hr_ini.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIrr_hr_ini.Location = New System.Drawing.Point(240, 147)
        Me.txtIrr_hr_ini.MaxLength = 0
        Me.txtIrr_hr_ini.Name = "txtIrr_hr_ini"
        Me.txtIrr_hr_ini.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIrr_hr_ini.Size = New System.Drawing.Size(46, 24)
        Me.txtIrr_hr_ini.TabIndex = 299
        Me.txtIrr_hr_ini.TabStop = False
        Me.txtIrr_hr_ini.Text = " "
        Me.txtIrr_hr_ini.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUniversalNum.AcceptsReturn = True
        Me.txtUniversalNum.BackColor = System.Drawing.SystemColors.Window
        Me.txtUniversalNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUniversalNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUniversalNum.Location = New System.Drawing.Point(66, 170)
        Me.txtUniversalNum.MaxLength = 15
        Me.txtUniversalNum.Name = "txtUniversalNum"
        Me.txtUniversalNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUniversalNum.Size = New System.Drawing.Size(109, 24)
        Me.txtUniversalNum.TabIndex = 296
        Me.txtUniversalNum.Text = " "
        Me.txtUniversalNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cbxUniversalizacao.BackColor = System.Drawing.SystemColors.Window
        Me.cbxUniversalizacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbxUniversalizacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxUniversalizacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbxUniversalizacao.Items.AddRange(New Object() {"", "Luz Para Todos", "Rural", "Urbano"})
        Me.cbxUniversalizacao.Location = New System.Drawing.Point(66, 147)
        Me.cbxUniversalizacao.Name = "cbxUniversalizacao"
        Me.cbxUniversalizacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbxUniversalizacao.Size = New System.Drawing.Size(110, 25)
        Me.cbxUniversalizacao.TabIndex = 295
        Me.txtLatitude.AcceptsReturn = True
        Me.txtLatitude.BackColor = System.Drawing.SystemColors.Window
        Me.txtLatitude.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLatitude.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLatitude.Location = New System.Drawing.Point(66, 102)
        Me.txtLatitude.MaxLength = 255
        Me.txtLatitude.Name = "txtLatitude"
        Me.txtLatitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLatitude.Size = New System.Drawing.Size(109, 24)
        Me.txtLatitude.TabIndex = 121
        Me.txtLatitude.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCiceU.AcceptsReturn = True
        Me.txtCiceU.BackColor = System.Drawing.SystemColors.Window
        Me.txtCiceU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCiceU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCiceU.Location = New System.Drawing.Point(230, 124)
        Me.txtCiceU.MaxLength = 12
        Me.txtCiceU.Name = "txtCiceU"
        Me.txtCiceU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCiceU.Size = New System.Drawing.Size(70, 24)
        Me.txtCiceU.TabIndex = 127
        Me.txtCiceU.Text = " "
        Me.txtCiceU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLongitude.AcceptsReturn = True
        Me.txtLongitude.BackColor = System.Drawing.SystemColors.Window
        Me.txtLongitude.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLongitude.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLongitude.Location = New System.Drawing.Point(66, 124)
        Me.txtLongitude.MaxLength = 255
        Me.txtLongitude.Name = "txtLongitude"
        Me.txtLongitude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLongitude.Size = New System.Drawing.Size(109, 24)
        Me.txtLongitude.TabIndex = 123
        Me.txtLongitude.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cmbConjuntoU.BackColor = System.Drawing.SystemColors.Window
        Me.cmbConjuntoU.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbConjuntoU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbConjuntoU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbConjuntoU.Location = New System.Drawing.Point(230, 10)
        Me.cmbConjuntoU.Name = "cmbConjuntoU"
        Me.cmbConjuntoU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbConjuntoU.Size = New System.Drawing.Size(97, 25)
        Me.cmbConjuntoU.TabIndex = 131
        Me.txtIdCcee.AcceptsReturn = True
        Me.txtIdCcee.BackColor = System.Drawing.SystemColors.Window
        Me.txtIdCcee.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdCcee.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdCcee.Location = New System.Drawing.Point(67, 56)
        Me.txtIdCcee.MaxLength = 12
        Me.txtIdCcee.Name = "txtIdCcee"
        Me.txtIdCcee.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdCcee.Size = New System.Drawing.Size(107, 24)
        Me.txtIdCcee.TabIndex = 116
        Me.txtIdCcee.Text = " "
        Me.txtIdCcee.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cmbTensao.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTensao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTensao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTensao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTensao.Items.AddRange(New Object() {"Aérea", "Subterrânea"})
        Me.cmbTensao.Location = New System.Drawing.Point(230, 56)
        Me.cmbTensao.Name = "cmbTensao"
        Me.cmbTensao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTensao.Size = New System.Drawing.Size(97, 25)
        Me.cmbTensao.TabIndex = 135
        Me.cmbRegiao.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRegiao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRegiao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegiao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRegiao.Items.AddRange(New Object() {"Urbana", "Rural"})
        Me.cmbRegiao.Location = New System.Drawing.Point(230, 33)
        Me.cmbRegiao.Name = "cmbRegiao"
        Me.cmbRegiao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRegiao.Size = New System.Drawing.Size(97, 25)
        Me.cmbRegiao.TabIndex = 133
        Me.cmbFaseU.BackColor = System.Drawing.SystemColors.Window
        Me.cmbFaseU.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbFaseU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFaseU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbFaseU.Items.AddRange(New Object() {"M", "B", "T"})
        Me.cmbFaseU.Location = New System.Drawing.Point(230, 79)
        Me.cmbFaseU.Name = "cmbFaseU"
        Me.cmbFaseU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFaseU.Size = New System.Drawing.Size(45, 25)
        Me.cmbFaseU.TabIndex = 137
        Me.cmdCarga.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCarga.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCarga.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCarga.Image = CType(resources.GetObject("cmdCarga.Image"), System.Drawing.Image)
        Me.cmdCarga.Location = New System.Drawing.Point(145, 77)
        Me.cmdCarga.Name = "cmdCarga"
        Me.cmdCarga.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCarga.Size = New System.Drawing.Size(29, 26)
        Me.cmdCarga.TabIndex = 119
        Me.cmdCarga.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCarga.UseVisualStyleBackColor = False
        Me.txtCargaU.AcceptsReturn = True
        Me.txtCargaU.BackColor = System.Drawing.SystemColors.Window
        Me.txtCargaU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCargaU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCargaU.Location = New System.Drawing.Point(67, 79)
        Me.txtCargaU.MaxLength = 0
        Me.txtCargaU.Name = "txtCargaU"
        Me.txtCargaU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCargaU.Size = New System.Drawing.Size(78, 24)
        Me.txtCargaU.TabIndex = 118
        Me.txtCargaU.TabStop = False
        Me.txtCargaU.Text = " "
        Me.txtCargaU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFpFixoU.AcceptsReturn = True
        Me.txtFpFixoU.BackColor = System.Drawing.SystemColors.Window
        Me.txtFpFixoU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFpFixoU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFpFixoU.Location = New System.Drawing.Point(67, 10)
        Me.txtFpFixoU.MaxLength = 0
        Me.txtFpFixoU.Name = "txtFpFixoU"
        Me.txtFpFixoU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFpFixoU.Size = New System.Drawing.Size(107, 24)
        Me.txtFpFixoU.TabIndex = 112
        Me.txtFpFixoU.Text = " "
        Me.txtFpFixoU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTipoUcU.AcceptsReturn = True
        Me.txtTipoUcU.BackColor = System.Drawing.SystemColors.Window
        Me.txtTipoUcU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTipoUcU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTipoUcU.Location = New System.Drawing.Point(66, 193)
        Me.txtTipoUcU.MaxLength = 10
        Me.txtTipoUcU.Name = "txtTipoUcU"
        Me.txtTipoUcU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTipoUcU.Size = New System.Drawing.Size(70, 24)
        Me.txtTipoUcU.TabIndex = 129
        Me.txtTipoUcU.Text = " "
        Me.txtTipoUcU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cmbDiaVencU.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDiaVencU.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDiaVencU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiaVencU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDiaVencU.Location = New System.Drawing.Point(230, 102)
        Me.cmbDiaVencU.Name = "cmbDiaVencU"
        Me.cmbDiaVencU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDiaVencU.Size = New System.Drawing.Size(45, 25)
        Me.cmbDiaVencU.TabIndex = 139
        Me.txtAreaU.AcceptsReturn = True
        Me.txtAreaU.BackColor = System.Drawing.SystemColors.Window
        Me.txtAreaU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAreaU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAreaU.Location = New System.Drawing.Point(229, 193)
        Me.txtAreaU.MaxLength = 11
        Me.txtAreaU.Name = "txtAreaU"
        Me.txtAreaU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAreaU.Size = New System.Drawing.Size(70, 24)
        Me.txtAreaU.TabIndex = 125
        Me.txtAreaU.Text = " "
        Me.txtAreaU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPerdasU.AcceptsReturn = True
        Me.txtPerdasU.BackColor = System.Drawing.SystemColors.Window
        Me.txtPerdasU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPerdasU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerdasU.Location = New System.Drawing.Point(67, 33)
        Me.txtPerdasU.MaxLength = 0
        Me.txtPerdasU.Name = "txtPerdasU"
        Me.txtPerdasU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPerdasU.Size = New System.Drawing.Size(107, 24)
        Me.txtPerdasU.TabIndex = 114
        Me.txtPerdasU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._lblAux_170.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_170.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_170.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_170, CType(170, Short))
        Me._lblAux_170.Location = New System.Drawing.Point(183, 149)
        Me._lblAux_170.Name = "_lblAux_170"
        Me._lblAux_170.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_170.Size = New System.Drawing.Size(44, 42)
        Me._lblAux_170.TabIndex = 301
        Me._lblAux_170.Text = "Horário Irr. / Aq.:"
        Me._lblAux_170.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._lblAux_54.AutoSize = True
        Me._lblAux_54.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_54.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_54.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_54, CType(54, Short))
        Me._lblAux_54.Location = New System.Drawing.Point(6, 106)
        Me._lblAux_54.Name = "_lblAux_54"
        Me._lblAux_54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_54.Size = New System.Drawing.Size(62, 17)
        Me._lblAux_54.TabIndex = 120
        Me._lblAux_54.Text = "Latitude:"
        Me._lblAux_56.AutoSize = True
        Me._lblAux_56.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_56.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_56.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_56, CType(56, Short))
        Me._lblAux_56.Location = New System.Drawing.Point(185, 131)
        Me._lblAux_56.Name = "_lblAux_56"
        Me._lblAux_56.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_56.Size = New System.Drawing.Size(43, 17)
        Me._lblAux_56.TabIndex = 126
        Me._lblAux_56.Text = "CICE:"
        Me._lblAux_53.AutoSize = True
        Me._lblAux_53.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_53.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_53.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_53, CType(53, Short))
        Me._lblAux_53.Location = New System.Drawing.Point(6, 128)
        Me._lblAux_53.Name = "_lblAux_53"
        Me._lblAux_53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_53.Size = New System.Drawing.Size(74, 17)
        Me._lblAux_53.TabIndex = 122
        Me._lblAux_53.Text = "Longitude:"
        Me._lblAux_51.AutoSize = True
        Me._lblAux_51.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_51.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_51, CType(51, Short))
        Me._lblAux_51.Location = New System.Drawing.Point(6, 60)
        Me._lblAux_51.Name = "_lblAux_51"
        Me._lblAux_51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_51.Size = New System.Drawing.Size(47, 17)
        Me._lblAux_51.TabIndex = 115
        Me._lblAux_51.Text = "CCEE:"
        Me._lblAux_59.AutoSize = True
        Me._lblAux_59.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_59.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_59.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_59, CType(59, Short))
        Me._lblAux_59.Location = New System.Drawing.Point(183, 37)
        Me._lblAux_59.Name = "_lblAux_59"
        Me._lblAux_59.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_59.Size = New System.Drawing.Size(54, 17)
        Me._lblAux_59.TabIndex = 132
        Me._lblAux_59.Text = "Região:"
        Me._lblAux_52.AutoSize = True
        Me._lblAux_52.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_52.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_52, CType(52, Short))
        Me._lblAux_52.Location = New System.Drawing.Point(6, 83)
        Me._lblAux_52.Name = "_lblAux_52"
        Me._lblAux_52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_52.Size = New System.Drawing.Size(49, 17)
        Me._lblAux_52.TabIndex = 117
        Me._lblAux_52.Text = "Carga:"
        Me._lblAux_49.AutoSize = True
        Me._lblAux_49.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_49.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_49, CType(49, Short))
        Me._lblAux_49.Location = New System.Drawing.Point(6, 14)
        Me._lblAux_49.Name = "_lblAux_49"
        Me._lblAux_49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_49.Size = New System.Drawing.Size(53, 17)
        Me._lblAux_49.TabIndex = 111
        Me._lblAux_49.Text = "FPFixo:"
        Me._lblAux_58.AutoSize = True
        Me._lblAux_58.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_58.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_58.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_58, CType(58, Short))
        Me._lblAux_58.Location = New System.Drawing.Point(183, 14)
        Me._lblAux_58.Name = "_lblAux_58"
        Me._lblAux_58.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_58.Size = New System.Drawing.Size(59, 17)
        Me._lblAux_58.TabIndex = 130
        Me._lblAux_58.Text = "Circuito:"
        Me._lblAux_62.AutoSize = True
        Me._lblAux_62.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_62.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_62.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_62, CType(62, Short))
        Me._lblAux_62.Location = New System.Drawing.Point(183, 106)
        Me._lblAux_62.Name = "_lblAux_62"
        Me._lblAux_62.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_62.Size = New System.Drawing.Size(41, 17)
        Me._lblAux_62.TabIndex = 138
        Me._lblAux_62.Text = "Vcto:"
        Me._lblAux_57.AutoSize = True
        Me._lblAux_57.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_57.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_57.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_57, CType(57, Short))
        Me._lblAux_57.Location = New System.Drawing.Point(6, 197)
        Me._lblAux_57.Name = "_lblAux_57"
        Me._lblAux_57.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_57.Size = New System.Drawing.Size(61, 17)
        Me._lblAux_57.TabIndex = 128
        Me._lblAux_57.Text = "Tipo UC:"
        Me._lblAux_60.AutoSize = True
        Me._lblAux_60.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_60.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_60, CType(60, Short))
        Me._lblAux_60.Location = New System.Drawing.Point(183, 60)
        Me._lblAux_60.Name = "_lblAux_60"
        Me._lblAux_60.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_60.Size = New System.Drawing.Size(57, 17)
        Me._lblAux_60.TabIndex = 134
        Me._lblAux_60.Text = "Tensão:"
        Me._lblAux_61.AutoSize = True
        Me._lblAux_61.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_61.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_61.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_61, CType(61, Short))
        Me._lblAux_61.Location = New System.Drawing.Point(183, 83)
        Me._lblAux_61.Name = "_lblAux_61"
        Me._lblAux_61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_61.Size = New System.Drawing.Size(40, 17)
        Me._lblAux_61.TabIndex = 136
        Me._lblAux_61.Text = "Fase:"
        Me._lblAux_55.AutoSize = True
        Me._lblAux_55.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_55.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_55.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_55, CType(55, Short))
        Me._lblAux_55.Location = New System.Drawing.Point(185, 197)
        Me._lblAux_55.Name = "_lblAux_55"
        Me._lblAux_55.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_55.Size = New System.Drawing.Size(40, 17)
        Me._lblAux_55.TabIndex = 124
        Me._lblAux_55.Text = "Área:"
        Me._lblAux_50.AutoSize = True
        Me._lblAux_50.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_50.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_50, CType(50, Short))
        Me._lblAux_50.Location = New System.Drawing.Point(6, 37)
        Me._lblAux_50.Name = "_lblAux_50"
        Me._lblAux_50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_50.Size = New System.Drawing.Size(54, 17)
        Me._lblAux_50.TabIndex = 113
        Me._lblAux_50.Text = "Perdas:"
        Me._fmeAuxUcDados_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAuxUcDados_0.Controls.Add(Me.cmbClasseU)
        Me._fmeAuxUcDados_0.Controls.Add(Me.cmbTarifaGrBU)
        Me._fmeAuxUcDados_0.Controls.Add(Me.cmbTarifaGrAU)
        Me._fmeAuxUcDados_0.Controls.Add(Me._lblAux_42)
        Me._fmeAuxUcDados_0.Controls.Add(Me._lblAux_43)
        Me._fmeAuxUcDados_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAuxUcDados.SetIndex(Me._fmeAuxUcDados_0, CType(0, Short))
        Me._fmeAuxUcDados_0.Location = New System.Drawing.Point(8, 3)
        Me._fmeAuxUcDados_0.Name = "_fmeAuxUcDados_0"
        Me._fmeAuxUcDados_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAuxUcDados_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAuxUcDados_0.Size = New System.Drawing.Size(826, 61)
        Me._fmeAuxUcDados_0.TabIndex = 107
        Me._fmeAuxUcDados_0.TabStop = False
        Me.cmbClasseU.BackColor = System.Drawing.SystemColors.Window
        Me.cmbClasseU.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbClasseU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClasseU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbClasseU.Location = New System.Drawing.Point(54, 11)
        Me.cmbClasseU.Name = "cmbClasseU"
        Me.cmbClasseU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbClasseU.Size = New System.Drawing.Size(699, 25)
        Me.cmbClasseU.TabIndex = 268
        Me.cmbTarifaGrBU.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTarifaGrBU.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTarifaGrBU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTarifaGrBU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTarifaGrBU.Location = New System.Drawing.Point(54, 34)
        Me.cmbTarifaGrBU.Name = "cmbTarifaGrBU"
        Me.cmbTarifaGrBU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTarifaGrBU.Size = New System.Drawing.Size(699, 25)
        Me.cmbTarifaGrBU.TabIndex = 267
        Me.cmbTarifaGrAU.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTarifaGrAU.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTarifaGrAU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTarifaGrAU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTarifaGrAU.Location = New System.Drawing.Point(54, 33)
        Me.cmbTarifaGrAU.Name = "cmbTarifaGrAU"
        Me.cmbTarifaGrAU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTarifaGrAU.Size = New System.Drawing.Size(699, 25)
        Me.cmbTarifaGrAU.TabIndex = 269
        Me._lblAux_42.AutoSize = True
        Me._lblAux_42.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_42.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_42, CType(42, Short))
        Me._lblAux_42.Location = New System.Drawing.Point(6, 14)
        Me._lblAux_42.Name = "_lblAux_42"
        Me._lblAux_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_42.Size = New System.Drawing.Size(50, 17)
        Me._lblAux_42.TabIndex = 108
        Me._lblAux_42.Text = "Classe:"
        Me._lblAux_43.AutoSize = True
        Me._lblAux_43.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_43.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_43, CType(43, Short))
        Me._lblAux_43.Location = New System.Drawing.Point(6, 37)
        Me._lblAux_43.Name = "_lblAux_43"
        Me._lblAux_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_43.Size = New System.Drawing.Size(46, 17)
        Me._lblAux_43.TabIndex = 109
        Me._lblAux_43.Text = "Tarifa:"
        Me.txtIdCnae.AcceptsReturn = True
        Me.txtIdCnae.BackColor = System.Drawing.SystemColors.Control
        Me.txtIdCnae.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdCnae.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdCnae.Location = New System.Drawing.Point(164, 328)
        Me.txtIdCnae.MaxLength = 11
        Me.txtIdCnae.Name = "txtIdCnae"
        Me.txtIdCnae.ReadOnly = True
        Me.txtIdCnae.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdCnae.Size = New System.Drawing.Size(69, 24)
        Me.txtIdCnae.TabIndex = 302
        Me.txtIdCnae.TabStop = False
        Me.txtIdCnae.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cmdLocCnae.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocCnae.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocCnae.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocCnae.Image = CType(resources.GetObject("cmdLocCnae.Image"), System.Drawing.Image)
        Me.cmdLocCnae.Location = New System.Drawing.Point(133, 325)
        Me.cmdLocCnae.Name = "cmdLocCnae"
        Me.cmdLocCnae.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocCnae.Size = New System.Drawing.Size(29, 26)
        Me.cmdLocCnae.TabIndex = 303
        Me.cmdLocCnae.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocCnae.UseVisualStyleBackColor = False
        Me.txtNmCnae.AcceptsReturn = True
        Me.txtNmCnae.BackColor = System.Drawing.SystemColors.Menu
        Me.txtNmCnae.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNmCnae.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNmCnae.Location = New System.Drawing.Point(234, 328)
        Me.txtNmCnae.MaxLength = 0
        Me.txtNmCnae.Name = "txtNmCnae"
        Me.txtNmCnae.ReadOnly = True
        Me.txtNmCnae.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNmCnae.Size = New System.Drawing.Size(537, 24)
        Me.txtNmCnae.TabIndex = 304
        Me.txtNmCnae.TabStop = False
        Me.txtNmCnae.Tag = "unidb"
        Me.txtCdCnae.AcceptsReturn = True
        Me.txtCdCnae.BackColor = System.Drawing.SystemColors.Window
        Me.txtCdCnae.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCdCnae.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCdCnae.Location = New System.Drawing.Point(63, 328)
        Me.txtCdCnae.MaxLength = 11
    End Sub
#End Region
End Class
