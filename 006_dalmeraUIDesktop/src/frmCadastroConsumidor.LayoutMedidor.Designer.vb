Partial Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroConsumidor))
        Me.cmbFaseLigU.Items.AddRange(New Object() {"", "AN", "BN", "CN", "ABN", "ACN", "BCN", "ABCN", "AB", "AC", "BC", "ABC"})
        Me.cmbFaseLigU.Location = New System.Drawing.Point(365, 110)
        Me.cmbFaseLigU.Name = "cmbFaseLigU"
        Me.cmbFaseLigU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFaseLigU.Size = New System.Drawing.Size(89, 25)
        Me.cmbFaseLigU.TabIndex = 220
        Me.txtDtaFabMedidorU.AcceptsReturn = True
        Me.txtDtaFabMedidorU.BackColor = System.Drawing.SystemColors.Window
        Me.txtDtaFabMedidorU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDtaFabMedidorU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDtaFabMedidorU.Location = New System.Drawing.Point(96, 110)
        Me.txtDtaFabMedidorU.MaxLength = 10
        Me.txtDtaFabMedidorU.Name = "txtDtaFabMedidorU"
        Me.txtDtaFabMedidorU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDtaFabMedidorU.Size = New System.Drawing.Size(104, 24)
        Me.txtDtaFabMedidorU.TabIndex = 212
        Me.txtDtaFabMedidorU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDtaInstMedidorU.AcceptsReturn = True
        Me.txtDtaInstMedidorU.BackColor = System.Drawing.SystemColors.Window
        Me.txtDtaInstMedidorU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDtaInstMedidorU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDtaInstMedidorU.Location = New System.Drawing.Point(96, 79)
        Me.txtDtaInstMedidorU.MaxLength = 10
        Me.txtDtaInstMedidorU.Name = "txtDtaInstMedidorU"
        Me.txtDtaInstMedidorU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDtaInstMedidorU.Size = New System.Drawing.Size(104, 24)
        Me.txtDtaInstMedidorU.TabIndex = 210
        Me.txtDtaInstMedidorU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMarcaU.AcceptsReturn = True
        Me.txtMarcaU.BackColor = System.Drawing.SystemColors.Window
        Me.txtMarcaU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMarcaU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMarcaU.Location = New System.Drawing.Point(96, 15)
        Me.txtMarcaU.MaxLength = 30
        Me.txtMarcaU.Name = "txtMarcaU"
        Me.txtMarcaU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMarcaU.Size = New System.Drawing.Size(208, 24)
        Me.txtMarcaU.TabIndex = 206
        Me.txtLacreU.AcceptsReturn = True
        Me.txtLacreU.BackColor = System.Drawing.SystemColors.Window
        Me.txtLacreU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLacreU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLacreU.Location = New System.Drawing.Point(366, 15)
        Me.txtLacreU.MaxLength = 100
        Me.txtLacreU.Name = "txtLacreU"
        Me.txtLacreU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLacreU.Size = New System.Drawing.Size(191, 24)
        Me.txtLacreU.TabIndex = 214
        Me._lblAux_101.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_101.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_101.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_101, CType(101, Short))
        Me._lblAux_101.Location = New System.Drawing.Point(7, 51)
        Me._lblAux_101.Name = "_lblAux_101"
        Me._lblAux_101.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_101.Size = New System.Drawing.Size(37, 14)
        Me._lblAux_101.TabIndex = 207
        Me._lblAux_101.Text = "Modelo:"
        Me._lblAux_106.AutoSize = True
        Me._lblAux_106.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_106.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_106.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_106, CType(106, Short))
        Me._lblAux_106.Location = New System.Drawing.Point(313, 83)
        Me._lblAux_106.Name = "_lblAux_106"
        Me._lblAux_106.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_106.Size = New System.Drawing.Size(45, 17)
        Me._lblAux_106.TabIndex = 217
        Me._lblAux_106.Text = "Trafo:"
        Me._lblAux_105.AutoSize = True
        Me._lblAux_105.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_105.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_105.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_105, CType(105, Short))
        Me._lblAux_105.Location = New System.Drawing.Point(313, 51)
        Me._lblAux_105.Name = "_lblAux_105"
        Me._lblAux_105.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_105.Size = New System.Drawing.Size(69, 17)
        Me._lblAux_105.TabIndex = 215
        Me._lblAux_105.Text = "Disjuntor:"
        Me._lblAux_100.AutoSize = True
        Me._lblAux_100.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_100.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_100.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_100, CType(100, Short))
        Me._lblAux_100.Location = New System.Drawing.Point(7, 19)
        Me._lblAux_100.Name = "_lblAux_100"
        Me._lblAux_100.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_100.Size = New System.Drawing.Size(49, 17)
        Me._lblAux_100.TabIndex = 205
        Me._lblAux_100.Text = "Marca:"
        Me._lblAux_103.AutoSize = True
        Me._lblAux_103.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_103.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_103.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_103, CType(103, Short))
        Me._lblAux_103.Location = New System.Drawing.Point(7, 114)
        Me._lblAux_103.Name = "_lblAux_103"
        Me._lblAux_103.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_103.Size = New System.Drawing.Size(111, 17)
        Me._lblAux_103.TabIndex = 211
        Me._lblAux_103.Text = "Data Fabricação:"
        Me._lblAux_102.AutoSize = True
        Me._lblAux_102.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_102.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_102.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_102, CType(102, Short))
        Me._lblAux_102.Location = New System.Drawing.Point(7, 83)
        Me._lblAux_102.Name = "_lblAux_102"
        Me._lblAux_102.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_102.Size = New System.Drawing.Size(107, 17)
        Me._lblAux_102.TabIndex = 209
        Me._lblAux_102.Text = "Data Instalação:"
        Me._lblAux_104.AutoSize = True
        Me._lblAux_104.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_104.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_104.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_104, CType(104, Short))
        Me._lblAux_104.Location = New System.Drawing.Point(313, 19)
        Me._lblAux_104.Name = "_lblAux_104"
        Me._lblAux_104.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_104.Size = New System.Drawing.Size(52, 17)
        Me._lblAux_104.TabIndex = 213
        Me._lblAux_104.Text = "Lacres:"
        Me._fmeMedidor_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeMedidor_0.Controls.Add(Me.txtMedkWU)
        Me._fmeMedidor_0.Controls.Add(Me.txtMedkVArhU)
        Me._fmeMedidor_0.Controls.Add(Me.txtNumU)
        Me._fmeMedidor_0.Controls.Add(Me.txtMedkWhU)
        Me._fmeMedidor_0.Controls.Add(Me._lblAux_97)
        Me._fmeMedidor_0.Controls.Add(Me._lblAux_98)
        Me._fmeMedidor_0.Controls.Add(Me._lblAux_99)
        Me._fmeMedidor_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeMedidor.SetIndex(Me._fmeMedidor_0, CType(0, Short))
        Me._fmeMedidor_0.Location = New System.Drawing.Point(11, 13)
        Me._fmeMedidor_0.Name = "_fmeMedidor_0"
        Me._fmeMedidor_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeMedidor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeMedidor_0.Size = New System.Drawing.Size(188, 148)
        Me._fmeMedidor_0.TabIndex = 196
        Me._fmeMedidor_0.TabStop = False
        Me._fmeMedidor_0.Text = "Número"
        Me.txtMedkWU.AcceptsReturn = True
        Me.txtMedkWU.BackColor = System.Drawing.SystemColors.Window
        Me.txtMedkWU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMedkWU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMedkWU.Location = New System.Drawing.Point(65, 69)
        Me.txtMedkWU.MaxLength = 0
        Me.txtMedkWU.Name = "txtMedkWU"
        Me.txtMedkWU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMedkWU.Size = New System.Drawing.Size(115, 24)
        Me.txtMedkWU.TabIndex = 201
        Me.txtMedkWU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMedkVArhU.AcceptsReturn = True
        Me.txtMedkVArhU.BackColor = System.Drawing.SystemColors.Window
        Me.txtMedkVArhU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMedkVArhU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMedkVArhU.Location = New System.Drawing.Point(65, 107)
        Me.txtMedkVArhU.MaxLength = 11
        Me.txtMedkVArhU.Name = "txtMedkVArhU"
        Me.txtMedkVArhU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMedkVArhU.Size = New System.Drawing.Size(115, 24)
        Me.txtMedkVArhU.TabIndex = 203
        Me.txtMedkVArhU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNumU.AcceptsReturn = True
        Me.txtNumU.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumU.Location = New System.Drawing.Point(65, 31)
        Me.txtNumU.MaxLength = 11
        Me.txtNumU.Name = "txtNumU"
        Me.txtNumU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumU.Size = New System.Drawing.Size(115, 24)
        Me.txtNumU.TabIndex = 198
        Me.txtNumU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMedkWhU.AcceptsReturn = True
        Me.txtMedkWhU.BackColor = System.Drawing.SystemColors.Window
        Me.txtMedkWhU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMedkWhU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMedkWhU.Location = New System.Drawing.Point(65, 31)
        Me.txtMedkWhU.MaxLength = 9
        Me.txtMedkWhU.Name = "txtMedkWhU"
        Me.txtMedkWhU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMedkWhU.Size = New System.Drawing.Size(115, 24)
        Me.txtMedkWhU.TabIndex = 199
        Me.txtMedkWhU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._lblAux_97.AutoSize = True
        Me._lblAux_97.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_97.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_97.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_97, CType(97, Short))
        Me._lblAux_97.Location = New System.Drawing.Point(5, 35)
        Me._lblAux_97.Name = "_lblAux_97"
        Me._lblAux_97.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_97.Size = New System.Drawing.Size(72, 17)
        Me._lblAux_97.TabIndex = 197
        Me._lblAux_97.Text = "Consumo:"
        Me._lblAux_98.AutoSize = True
        Me._lblAux_98.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_98.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_98.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_98, CType(98, Short))
        Me._lblAux_98.Location = New System.Drawing.Point(5, 73)
        Me._lblAux_98.Name = "_lblAux_98"
        Me._lblAux_98.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_98.Size = New System.Drawing.Size(72, 17)
        Me._lblAux_98.TabIndex = 200
        Me._lblAux_98.Text = "Demanda:"
        Me._lblAux_99.AutoSize = True
        Me._lblAux_99.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_99.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_99.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_99, CType(99, Short))
        Me._lblAux_99.Location = New System.Drawing.Point(5, 111)
        Me._lblAux_99.Name = "_lblAux_99"
        Me._lblAux_99.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_99.Size = New System.Drawing.Size(59, 17)
        Me._lblAux_99.TabIndex = 202
        Me._lblAux_99.Text = "Reativo:"
        Me._fmeMedidor_3.BackColor = System.Drawing.SystemColors.Control
        Me._fmeMedidor_3.Controls.Add(Me.cmdLocalizarMedidor)
        Me._fmeMedidor_3.Controls.Add(Me.txtIdMedidor)
        Me._fmeMedidor_3.Controls.Add(Me.cmbTipoMedidor)
        Me._fmeMedidor_3.Controls.Add(Me.cmbCorrente)
        Me._fmeMedidor_3.Controls.Add(Me.cmbAlimentador)
        Me._fmeMedidor_3.Controls.Add(Me.cmbTipoPadraoMedicao)
        Me._fmeMedidor_3.Controls.Add(Me.txtComprimento)
        Me._fmeMedidor_3.Controls.Add(Me.cmbCondutor)
        Me._fmeMedidor_3.Controls.Add(Me._fmeMedidor_2)
        Me._fmeMedidor_3.Controls.Add(Me.cmbTipoLigacaoU)
        Me._fmeMedidor_3.Controls.Add(Me._lblAux_115)
        Me._fmeMedidor_3.Controls.Add(Me._lblAux_116)
        Me._fmeMedidor_3.Controls.Add(Me._lblAux_111)
        Me._fmeMedidor_3.Controls.Add(Me._lblAux_110)
        Me._fmeMedidor_3.Controls.Add(Me._lblAux_114)
        Me._fmeMedidor_3.Controls.Add(Me._lblAux_109)
        Me._fmeMedidor_3.Controls.Add(Me._lblAux_113)
        Me._fmeMedidor_3.Controls.Add(Me._lblAux_112)
        Me._fmeMedidor_3.Controls.Add(Me._lblAux_108)
        Me._fmeMedidor_3.Controls.Add(Me._lblAux_117)
        Me._fmeMedidor_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeMedidor.SetIndex(Me._fmeMedidor_3, CType(3, Short))
        Me._fmeMedidor_3.Location = New System.Drawing.Point(12, 163)
        Me._fmeMedidor_3.Name = "_fmeMedidor_3"
        Me._fmeMedidor_3.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeMedidor_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeMedidor_3.Size = New System.Drawing.Size(804, 172)
        Me._fmeMedidor_3.TabIndex = 221
        Me._fmeMedidor_3.TabStop = False
        Me.cmdLocalizarMedidor.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizarMedidor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizarMedidor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizarMedidor.Image = CType(resources.GetObject("cmdLocalizarMedidor.Image"), System.Drawing.Image)
        Me.cmdLocalizarMedidor.Location = New System.Drawing.Point(638, 59)
        Me.cmdLocalizarMedidor.Name = "cmdLocalizarMedidor"
        Me.cmdLocalizarMedidor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizarMedidor.Size = New System.Drawing.Size(29, 26)
        Me.cmdLocalizarMedidor.TabIndex = 236
        Me.cmdLocalizarMedidor.TabStop = False
        Me.cmdLocalizarMedidor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizarMedidor.UseVisualStyleBackColor = False
        Me.txtIdMedidor.AcceptsReturn = True
        Me.txtIdMedidor.BackColor = System.Drawing.SystemColors.Window
        Me.txtIdMedidor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdMedidor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdMedidor.Location = New System.Drawing.Point(542, 61)
        Me.txtIdMedidor.MaxLength = 11
        Me.txtIdMedidor.Name = "txtIdMedidor"
        Me.txtIdMedidor.ReadOnly = True
        Me.txtIdMedidor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdMedidor.Size = New System.Drawing.Size(93, 24)
        Me.txtIdMedidor.TabIndex = 235
        Me.txtIdMedidor.TabStop = False
        Me.txtIdMedidor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cmbTipoMedidor.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTipoMedidor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTipoMedidor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoMedidor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTipoMedidor.Location = New System.Drawing.Point(542, 86)
        Me.cmbTipoMedidor.Name = "cmbTipoMedidor"
        Me.cmbTipoMedidor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTipoMedidor.Size = New System.Drawing.Size(190, 25)
        Me.cmbTipoMedidor.TabIndex = 249
        Me.cmbCorrente.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCorrente.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCorrente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCorrente.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCorrente.Location = New System.Drawing.Point(78, 61)
        Me.cmbCorrente.Name = "cmbCorrente"
        Me.cmbCorrente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCorrente.Size = New System.Drawing.Size(88, 25)
        Me.cmbCorrente.TabIndex = 232
        Me.cmbAlimentador.BackColor = System.Drawing.SystemColors.Window
        Me.cmbAlimentador.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbAlimentador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlimentador.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbAlimentador.Location = New System.Drawing.Point(542, 34)
        Me.cmbAlimentador.Name = "cmbAlimentador"
        Me.cmbAlimentador.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbAlimentador.Size = New System.Drawing.Size(191, 25)
        Me.cmbAlimentador.TabIndex = 230
        Me.cmbTipoPadraoMedicao.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTipoPadraoMedicao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTipoPadraoMedicao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoPadraoMedicao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTipoPadraoMedicao.Location = New System.Drawing.Point(78, 36)
        Me.cmbTipoPadraoMedicao.Name = "cmbTipoPadraoMedicao"
        Me.cmbTipoPadraoMedicao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTipoPadraoMedicao.Size = New System.Drawing.Size(340, 25)
        Me.cmbTipoPadraoMedicao.TabIndex = 228
        Me.txtComprimento.AcceptsReturn = True
        Me.txtComprimento.BackColor = System.Drawing.SystemColors.Window
        Me.txtComprimento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComprimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComprimento.Location = New System.Drawing.Point(542, 11)
        Me.txtComprimento.MaxLength = 0
        Me.txtComprimento.Name = "txtComprimento"
        Me.txtComprimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComprimento.Size = New System.Drawing.Size(147, 24)
        Me.txtComprimento.TabIndex = 225
        Me.txtComprimento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cmbCondutor.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCondutor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCondutor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondutor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCondutor.Location = New System.Drawing.Point(78, 11)
        Me.cmbCondutor.Name = "cmbCondutor"
        Me.cmbCondutor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCondutor.Size = New System.Drawing.Size(340, 25)
        Me.cmbCondutor.TabIndex = 223
        Me._fmeMedidor_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeMedidor_2.Controls.Add(Me.fmeTP)
        Me._fmeMedidor_2.Controls.Add(Me.fmeTC)
        Me._fmeMedidor_2.Controls.Add(Me.opbIndireta)
        Me._fmeMedidor_2.Controls.Add(Me.opbDireta)
        Me._fmeMedidor_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeMedidor.SetIndex(Me._fmeMedidor_2, CType(2, Short))
        Me._fmeMedidor_2.Location = New System.Drawing.Point(22, 90)
        Me._fmeMedidor_2.Name = "_fmeMedidor_2"
        Me._fmeMedidor_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeMedidor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeMedidor_2.Size = New System.Drawing.Size(394, 67)
        Me._fmeMedidor_2.TabIndex = 237
        Me._fmeMedidor_2.TabStop = False
        Me._fmeMedidor_2.Text = "Tipo Medição"
        Me.fmeTP.BackColor = System.Drawing.SystemColors.Control
        Me.fmeTP.Controls.Add(Me.txtTPRelacaoPrimaria)
        Me.fmeTP.Controls.Add(Me.txtTPRelacaoSecundaria)
        Me.fmeTP.Controls.Add(Me._lblAux_161)
        Me.fmeTP.Enabled = False
        Me.fmeTP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeTP.Location = New System.Drawing.Point(265, 9)
        Me.fmeTP.Name = "fmeTP"
        Me.fmeTP.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeTP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeTP.Size = New System.Drawing.Size(115, 42)
        Me.fmeTP.TabIndex = 244
        Me.fmeTP.TabStop = False
        Me.fmeTP.Text = "Relação TP"
        Me.txtTPRelacaoPrimaria.AcceptsReturn = True
        Me.txtTPRelacaoPrimaria.BackColor = System.Drawing.SystemColors.Window
        Me.txtTPRelacaoPrimaria.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTPRelacaoPrimaria.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTPRelacaoPrimaria.Location = New System.Drawing.Point(6, 15)
        Me.txtTPRelacaoPrimaria.MaxLength = 0
        Me.txtTPRelacaoPrimaria.Name = "txtTPRelacaoPrimaria"
        Me.txtTPRelacaoPrimaria.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTPRelacaoPrimaria.Size = New System.Drawing.Size(42, 24)
        Me.txtTPRelacaoPrimaria.TabIndex = 245
        Me.txtTPRelacaoPrimaria.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTPRelacaoSecundaria.AcceptsReturn = True
        Me.txtTPRelacaoSecundaria.BackColor = System.Drawing.SystemColors.Window
        Me.txtTPRelacaoSecundaria.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTPRelacaoSecundaria.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTPRelacaoSecundaria.Location = New System.Drawing.Point(63, 15)
        Me.txtTPRelacaoSecundaria.MaxLength = 0
        Me.txtTPRelacaoSecundaria.Name = "txtTPRelacaoSecundaria"
        Me.txtTPRelacaoSecundaria.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTPRelacaoSecundaria.Size = New System.Drawing.Size(42, 24)
        Me.txtTPRelacaoSecundaria.TabIndex = 247
        Me.txtTPRelacaoSecundaria.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._lblAux_161.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_161.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_161.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_161, CType(161, Short))
        Me._lblAux_161.Location = New System.Drawing.Point(53, 16)
        Me._lblAux_161.Name = "_lblAux_161"
        Me._lblAux_161.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_161.Size = New System.Drawing.Size(11, 19)
        Me._lblAux_161.TabIndex = 246
        Me._lblAux_161.Text = "/"
        Me.fmeTC.BackColor = System.Drawing.SystemColors.Control
        Me.fmeTC.Controls.Add(Me.txtTCRelacaoSecundaria)
        Me.fmeTC.Controls.Add(Me.txtTCRelacaoPrimaria)
        Me.fmeTC.Controls.Add(Me._lblAux_160)
        Me.fmeTC.Enabled = False
        Me.fmeTC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeTC.Location = New System.Drawing.Point(117, 9)
        Me.fmeTC.Name = "fmeTC"
        Me.fmeTC.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeTC.Size = New System.Drawing.Size(115, 42)
        Me.fmeTC.TabIndex = 240
        Me.fmeTC.TabStop = False
        Me.fmeTC.Text = "Relação TC"
        Me.txtTCRelacaoSecundaria.AcceptsReturn = True
        Me.txtTCRelacaoSecundaria.BackColor = System.Drawing.SystemColors.Window
        Me.txtTCRelacaoSecundaria.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTCRelacaoSecundaria.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTCRelacaoSecundaria.Location = New System.Drawing.Point(63, 15)
        Me.txtTCRelacaoSecundaria.MaxLength = 0
        Me.txtTCRelacaoSecundaria.Name = "txtTCRelacaoSecundaria"
        Me.txtTCRelacaoSecundaria.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTCRelacaoSecundaria.Size = New System.Drawing.Size(42, 24)
        Me.txtTCRelacaoSecundaria.TabIndex = 243
        Me.txtTCRelacaoSecundaria.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTCRelacaoPrimaria.AcceptsReturn = True
        Me.txtTCRelacaoPrimaria.BackColor = System.Drawing.SystemColors.Window
        Me.txtTCRelacaoPrimaria.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTCRelacaoPrimaria.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTCRelacaoPrimaria.Location = New System.Drawing.Point(6, 15)
        Me.txtTCRelacaoPrimaria.MaxLength = 0
        Me.txtTCRelacaoPrimaria.Name = "txtTCRelacaoPrimaria"
        Me.txtTCRelacaoPrimaria.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTCRelacaoPrimaria.Size = New System.Drawing.Size(42, 24)
        Me.txtTCRelacaoPrimaria.TabIndex = 241
        Me.txtTCRelacaoPrimaria.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._lblAux_160.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_160.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_160.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_160, CType(160, Short))
        Me._lblAux_160.Location = New System.Drawing.Point(53, 16)
        Me._lblAux_160.Name = "_lblAux_160"
        Me._lblAux_160.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_160.Size = New System.Drawing.Size(11, 19)
        Me._lblAux_160.TabIndex = 242
        Me._lblAux_160.Text = "/"
        Me.opbIndireta.BackColor = System.Drawing.SystemColors.Control
        Me.opbIndireta.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbIndireta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbIndireta.Location = New System.Drawing.Point(12, 38)
        Me.opbIndireta.Name = "opbIndireta"
        Me.opbIndireta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbIndireta.Size = New System.Drawing.Size(82, 26)
        Me.opbIndireta.TabIndex = 239
        Me.opbIndireta.TabStop = True
        Me.opbIndireta.Text = "Indireta"
        Me.opbIndireta.UseVisualStyleBackColor = False
        Me.opbDireta.BackColor = System.Drawing.SystemColors.Control
        Me.opbDireta.Checked = True
        Me.opbDireta.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbDireta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbDireta.Location = New System.Drawing.Point(12, 18)
        Me.opbDireta.Name = "opbDireta"
        Me.opbDireta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbDireta.Size = New System.Drawing.Size(82, 19)
        Me.opbDireta.TabIndex = 238
        Me.opbDireta.TabStop = True
        Me.opbDireta.Text = "Direta"
        Me.opbDireta.UseVisualStyleBackColor = False
        Me.cmbTipoLigacaoU.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTipoLigacaoU.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTipoLigacaoU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoLigacaoU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTipoLigacaoU.Items.AddRange(New Object() {"Aérea", "Subterrânea"})
        Me.cmbTipoLigacaoU.Location = New System.Drawing.Point(542, 110)
        Me.cmbTipoLigacaoU.Name = "cmbTipoLigacaoU"
        Me.cmbTipoLigacaoU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTipoLigacaoU.Size = New System.Drawing.Size(97, 25)
        Me.cmbTipoLigacaoU.TabIndex = 251
        Me._lblAux_115.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_115.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_115.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_115, CType(115, Short))
        Me._lblAux_115.Location = New System.Drawing.Point(461, 65)
        Me._lblAux_115.Name = "_lblAux_115"
        Me._lblAux_115.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_115.Size = New System.Drawing.Size(66, 12)
        Me._lblAux_115.TabIndex = 234
        Me._lblAux_115.Text = "Cd.Medidor:"
        Me._lblAux_116.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_116.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_116.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_116, CType(116, Short))
        Me._lblAux_116.Location = New System.Drawing.Point(461, 90)
        Me._lblAux_116.Name = "_lblAux_116"
        Me._lblAux_116.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_116.Size = New System.Drawing.Size(34, 17)
        Me._lblAux_116.TabIndex = 248
        Me._lblAux_116.Text = "Tipo:"
        Me._lblAux_114.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_114.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_114.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_114, CType(114, Short))
        Me._lblAux_114.Location = New System.Drawing.Point(461, 39)
        Me._lblAux_114.Name = "_lblAux_114"
        Me._lblAux_114.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_114.Size = New System.Drawing.Size(75, 12)
        Me._lblAux_114.TabIndex = 229
        Me._lblAux_114.Text = "Alimentador:"
        Me._lblAux_113.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_113.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_113.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_113, CType(113, Short))
        Me._lblAux_113.Location = New System.Drawing.Point(694, 14)
        Me._lblAux_113.Name = "_lblAux_113"
        Me._lblAux_113.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_113.Size = New System.Drawing.Size(38, 14)
        Me._lblAux_113.TabIndex = 226
        Me._lblAux_113.Text = "metros"
        Me._lblAux_112.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_112.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_112.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_112, CType(112, Short))
        Me._lblAux_112.Location = New System.Drawing.Point(461, 15)
        Me._lblAux_112.Name = "_lblAux_112"
        Me._lblAux_112.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_112.Size = New System.Drawing.Size(80, 17)
        Me._lblAux_112.TabIndex = 224
        Me._lblAux_112.Text = "Comprimento:"
        Me._lblAux_117.AutoSize = True
        Me._lblAux_117.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_117.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_117.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_117, CType(117, Short))
        Me._lblAux_117.Location = New System.Drawing.Point(461, 114)
        Me._lblAux_117.Name = "_lblAux_117"
        Me._lblAux_117.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_117.Size = New System.Drawing.Size(64, 17)
        Me._lblAux_117.TabIndex = 250
        Me._lblAux_117.Text = "Tipo Lig.:"
        Me.labelStatus.AutoSize = True
        Me.labelStatus.BackColor = System.Drawing.SystemColors.Control
        Me.labelStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.labelStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labelStatus.Location = New System.Drawing.Point(794, 37)
        Me.labelStatus.Name = "labelStatus"
        Me.labelStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labelStatus.Size = New System.Drawing.Size(13, 17)
        Me.labelStatus.TabIndex = 266
        Me.labelStatus.Text = "-"
        Me.labelStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblAux_165.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_165.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_165.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_165, CType(165, Short))
        Me._lblAux_165.Location = New System.Drawing.Point(589, 10)
        Me._lblAux_165.Name = "_lblAux_165"
        Me._lblAux_165.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_165.Size = New System.Drawing.Size(46, 14)
        Me._lblAux_165.TabIndex = 96
        Me._lblAux_165.Text = "S.G.D.:"
        Me._lblAux_36.AutoSize = True
        Me._lblAux_36.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_36, CType(36, Short))
        Me._lblAux_36.Location = New System.Drawing.Point(10, 11)
        Me._lblAux_36.Name = "_lblAux_36"
        Me._lblAux_36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_36.Size = New System.Drawing.Size(44, 17)
        Me._lblAux_36.TabIndex = 86
        Me._lblAux_36.Text = "Zona:"
        Me._lblAux_37.AutoSize = True
        Me._lblAux_37.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_37.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_37, CType(37, Short))
        Me._lblAux_37.Location = New System.Drawing.Point(90, 11)
        Me._lblAux_37.Name = "_lblAux_37"
        Me._lblAux_37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_37.Size = New System.Drawing.Size(43, 17)
        Me._lblAux_37.TabIndex = 88
        Me._lblAux_37.Text = "Livro:"
        Me._lblAux_38.AutoSize = True
        Me._lblAux_38.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_38.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_38, CType(38, Short))
        Me._lblAux_38.Location = New System.Drawing.Point(158, 11)
        Me._lblAux_38.Name = "_lblAux_38"
        Me._lblAux_38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_38.Size = New System.Drawing.Size(50, 17)
        Me._lblAux_38.TabIndex = 90
        Me._lblAux_38.Text = "Conta:"
        Me._lblAux_40.AutoSize = True
        Me._lblAux_40.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_40.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_40, CType(40, Short))
        Me._lblAux_40.Location = New System.Drawing.Point(438, 11)
        Me._lblAux_40.Name = "_lblAux_40"
        Me._lblAux_40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_40.Size = New System.Drawing.Size(65, 17)
        Me._lblAux_40.TabIndex = 94
        Me._lblAux_40.Text = "Situação:"
        Me._lblAux_39.AutoSize = True
        Me._lblAux_39.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_39.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_39, CType(39, Short))
        Me._lblAux_39.Location = New System.Drawing.Point(253, 12)
        Me._lblAux_39.Name = "_lblAux_39"
        Me._lblAux_39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_39.Size = New System.Drawing.Size(42, 17)
        Me._lblAux_39.TabIndex = 92
        Me._lblAux_39.Text = "Rota:"
        Me._lblAux_41.AutoSize = True
        Me._lblAux_41.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_41.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_41, CType(41, Short))
        Me._lblAux_41.Location = New System.Drawing.Point(8, 37)
        Me._lblAux_41.Name = "_lblAux_41"
        Me._lblAux_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_41.Size = New System.Drawing.Size(49, 17)
        Me._lblAux_41.TabIndex = 101
        Me._lblAux_41.Text = "Nome:"
        Me._lblAux_163.AutoSize = True
        Me._lblAux_163.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_163.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_163.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_163, CType(163, Short))
        Me._lblAux_163.Location = New System.Drawing.Point(317, 11)
        Me._lblAux_163.Name = "_lblAux_163"
        Me._lblAux_163.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_163.Size = New System.Drawing.Size(44, 17)
        Me._lblAux_163.TabIndex = 6
        Me._lblAux_163.Text = "Local:"
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(16, 12)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(56, 17)
        Me._lblAux_0.TabIndex = 2
        Me._lblAux_0.Text = "Código:"
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(16, 36)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(49, 17)
        Me._lblAux_3.TabIndex = 11
        Me._lblAux_3.Text = "Nome:"
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(144, 12)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(113, 17)
        Me._lblAux_1.TabIndex = 4
        Me._lblAux_1.Text = "Código do Sócio:"
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(613, 11)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(101, 17)
        Me._lblAux_2.TabIndex = 9
        Me._lblAux_2.Text = "Data Cadastro:"
        Me.txtUCID.AcceptsReturn = True
        Me.txtUCID.BackColor = System.Drawing.SystemColors.Control
        Me.txtUCID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUCID.Enabled = False
        Me.txtUCID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUCID.Location = New System.Drawing.Point(806, 8)
        Me.txtUCID.MaxLength = 11
        Me.txtUCID.Name = "txtUCID"
        Me.txtUCID.ReadOnly = True
        Me.txtUCID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUCID.Size = New System.Drawing.Size(73, 24)
        Me.txtUCID.TabIndex = 266
        Me.txtUCID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtUCID.Visible = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdFechar
        Me.ClientSize = New System.Drawing.Size(894, 634)
        Me.Controls.Add(Me.txtUCID)
        Me.Controls.Add(Me.txtIdLocalVotacao)
        Me.Controls.Add(Me.txtDsLocalVotacao)
        Me.Controls.Add(Me.cmdPesquisaUnidade)
        Me.Controls.Add(Me.cmdSalvarC)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdPesquisaConsumidor)
        Me.Controls.Add(Me.cmdNovoC)
        Me.Controls.Add(Me.gridUnid)
        Me.Controls.Add(Me.txtConsRegC)
        Me.Controls.Add(Me.txtNomeC)
        Me.Controls.Add(Me.txtMatriculaC)
        Me.Controls.Add(Me.txtDtCadastroC)
        Me.Controls.Add(Me.TabConsum)
        Me.Controls.Add(Me._lblAux_163)
        Me.Controls.Add(Me._lblAux_0)
        Me.Controls.Add(Me._lblAux_3)
        Me.Controls.Add(Me._lblAux_1)
        Me.Controls.Add(Me._lblAux_2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(105, 211)
        Me.MaximizeBox = False
        Me.Name = "frmCadastroConsumidor"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Manutenção do Cadastro de Consumidores e Unidades Consumidoras"
        CType(Me.gridUnid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabConsum.ResumeLayout(False)
        Me._TabConsum_TabPage0.ResumeLayout(False)
        Me._fmeAuxConsumidor_1.ResumeLayout(False)
        Me._fmeAuxConsumidor_1.PerformLayout
        Me._fmeAuxConsumidor_0.ResumeLayout(False)
        Me._fmeAuxConsumidor_0.PerformLayout
        Me._TabConsum_TabPage1.ResumeLayout(False)
        Me._TabConsum_TabPage1.PerformLayout
        Me.FrameGrupoAB.ResumeLayout(False)
        Me.TabUnidCons.ResumeLayout(False)
        Me._TabUnidCons_TabPage0.ResumeLayout(False)
        Me._TabUnidCons_TabPage0.PerformLayout
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout
        Me._fmeAuxUcOutros_0.ResumeLayout(False)
        Me._fmeAuxUcOutros_0.PerformLayout
        Me._fmeAuxUcDados_2.ResumeLayout(False)
        Me._fmeAuxUcDados_2.PerformLayout
        Me._fmeAuxUcDados_1.ResumeLayout(False)
        Me._fmeAuxUcDados_1.PerformLayout
        Me._fmeAuxUcDados_0.ResumeLayout(False)
        Me._fmeAuxUcDados_0.PerformLayout
        Me._TabUnidCons_TabPage1.ResumeLayout(False)
        Me._fmeAuxUcEndereco_1.ResumeLayout(False)
        Me._fmeAuxUcEndereco_1.PerformLayout
        Me._fmeAuxUcEndereco_0.ResumeLayout(False)
        Me._fmeAuxUcEndereco_0.PerformLayout
        Me._fmeAuxUcOutros_1.ResumeLayout(False)
        Me._fmeAuxUcOutros_1.PerformLayout
        Me._fmeAuxUcOutros_2.ResumeLayout(False)
        Me._TabUnidCons_TabPage2.ResumeLayout(False)
        Me._TabUnidCons_TabPage2.PerformLayout
        Me._TabUnidCons_TabPage3.ResumeLayout(False)
        Me._fmeMedidor_1.ResumeLayout(False)
        Me._fmeMedidor_1.PerformLayout
        Me._fmeMedidor_0.ResumeLayout(False)
        Me._fmeMedidor_0.PerformLayout
        Me._fmeMedidor_3.ResumeLayout(False)
        Me._fmeMedidor_3.PerformLayout
        Me._fmeMedidor_2.ResumeLayout(False)
        Me.fmeTP.ResumeLayout(False)
        Me.fmeTP.PerformLayout
        Me.fmeTC.ResumeLayout(False)
        Me.fmeTC.PerformLayout
        CType(Me.fmeAuxConsumidor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmeAuxUcDados, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmeAuxUcEndereco, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmeAuxUcOutros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmeMedidor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub
#End Region
End Class
