Partial Class frmCadastroConsumidor
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroConsumidor))
		Me.txtCdCnae.Name = "txtCdCnae"
		Me.txtCdCnae.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCdCnae.Size = New System.Drawing.Size(69, 24)
		Me.txtCdCnae.TabIndex = 305
		Me.txtCdCnae.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._TabUnidCons_TabPage1.Controls.Add(Me._fmeAuxUcEndereco_1)
		Me._TabUnidCons_TabPage1.Controls.Add(Me._fmeAuxUcEndereco_0)
		Me._TabUnidCons_TabPage1.Controls.Add(Me._fmeAuxUcOutros_1)
		Me._TabUnidCons_TabPage1.Controls.Add(Me._fmeAuxUcOutros_2)
		Me._TabUnidCons_TabPage1.Location = New System.Drawing.Point(4, 22)
		Me._TabUnidCons_TabPage1.Name = "_TabUnidCons_TabPage1"
		Me._TabUnidCons_TabPage1.Size = New System.Drawing.Size(842, 363)
		Me._TabUnidCons_TabPage1.TabIndex = 1
		Me._TabUnidCons_TabPage1.Text = "Endereço"
		Me._fmeAuxUcEndereco_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAuxUcEndereco_1.Controls.Add(Me.txtDisEntregaU)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me.txtLotEntregaU)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me.txtQuaEntregaU)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me.txtComplEntregaU)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me.chkEntregaU)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me.cmdBuscaEndEntrega)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me.txtNumEntregaU)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me.txtEndEntregaU)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me.txtCidEntregaU)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me.txtBaiEntregaU)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me.txtCepEntregaU)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me.cmbUfEntregaU)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me._lblAux_88)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me._lblAux_85)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me._lblAux_82)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me._lblAux_81)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me._lblAux_80)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me._lblAux_87)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me._lblAux_79)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me._lblAux_84)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me._lblAux_83)
		Me._fmeAuxUcEndereco_1.Controls.Add(Me._lblAux_86)
		Me._fmeAuxUcEndereco_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAuxUcEndereco.SetIndex(Me._fmeAuxUcEndereco_1, CType(1, Short))
		Me._fmeAuxUcEndereco_1.Location = New System.Drawing.Point(5, 142)
		Me._fmeAuxUcEndereco_1.Name = "_fmeAuxUcEndereco_1"
		Me._fmeAuxUcEndereco_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAuxUcEndereco_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAuxUcEndereco_1.Size = New System.Drawing.Size(821, 118)
		Me._fmeAuxUcEndereco_1.TabIndex = 173
		Me._fmeAuxUcEndereco_1.TabStop = False
		Me.txtDisEntregaU.AcceptsReturn = True
		Me.txtDisEntregaU.BackColor = System.Drawing.SystemColors.Window
		Me.txtDisEntregaU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDisEntregaU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDisEntregaU.Location = New System.Drawing.Point(359, 90)
		Me.txtDisEntregaU.MaxLength = 60
		Me.txtDisEntregaU.Name = "txtDisEntregaU"
		Me.txtDisEntregaU.ReadOnly = True
		Me.txtDisEntregaU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDisEntregaU.Size = New System.Drawing.Size(245, 24)
		Me.txtDisEntregaU.TabIndex = 195
		Me.txtLotEntregaU.AcceptsReturn = True
		Me.txtLotEntregaU.BackColor = System.Drawing.SystemColors.Window
		Me.txtLotEntregaU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLotEntregaU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLotEntregaU.Location = New System.Drawing.Point(662, 44)
		Me.txtLotEntregaU.MaxLength = 6
		Me.txtLotEntregaU.Name = "txtLotEntregaU"
		Me.txtLotEntregaU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLotEntregaU.Size = New System.Drawing.Size(103, 24)
		Me.txtLotEntregaU.TabIndex = 183
		Me.txtLotEntregaU.Tag = "unidb"
		Me.txtLotEntregaU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtQuaEntregaU.AcceptsReturn = True
		Me.txtQuaEntregaU.BackColor = System.Drawing.SystemColors.Window
		Me.txtQuaEntregaU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtQuaEntregaU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtQuaEntregaU.Location = New System.Drawing.Point(662, 67)
		Me.txtQuaEntregaU.MaxLength = 6
		Me.txtQuaEntregaU.Name = "txtQuaEntregaU"
		Me.txtQuaEntregaU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtQuaEntregaU.Size = New System.Drawing.Size(103, 24)
		Me.txtQuaEntregaU.TabIndex = 189
		Me.txtQuaEntregaU.Tag = "unidb"
		Me.txtQuaEntregaU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtComplEntregaU.AcceptsReturn = True
		Me.txtComplEntregaU.BackColor = System.Drawing.SystemColors.Window
		Me.txtComplEntregaU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtComplEntregaU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtComplEntregaU.Location = New System.Drawing.Point(59, 44)
		Me.txtComplEntregaU.MaxLength = 100
		Me.txtComplEntregaU.Name = "txtComplEntregaU"
		Me.txtComplEntregaU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtComplEntregaU.Size = New System.Drawing.Size(546, 24)
		Me.txtComplEntregaU.TabIndex = 181
		Me.txtComplEntregaU.Tag = "corresp"
		Me.cmdBuscaEndEntrega.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBuscaEndEntrega.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBuscaEndEntrega.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBuscaEndEntrega.Image = CType(resources.GetObject("cmdBuscaEndEntrega.Image"), System.Drawing.Image)
		Me.cmdBuscaEndEntrega.Location = New System.Drawing.Point(576, 19)
		Me.cmdBuscaEndEntrega.Name = "cmdBuscaEndEntrega"
		Me.cmdBuscaEndEntrega.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBuscaEndEntrega.Size = New System.Drawing.Size(29, 26)
		Me.cmdBuscaEndEntrega.TabIndex = 177
		Me.cmdBuscaEndEntrega.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdBuscaEndEntrega.UseVisualStyleBackColor = False
		Me.txtNumEntregaU.AcceptsReturn = True
		Me.txtNumEntregaU.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumEntregaU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumEntregaU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumEntregaU.Location = New System.Drawing.Point(662, 21)
		Me.txtNumEntregaU.MaxLength = 10
		Me.txtNumEntregaU.Name = "txtNumEntregaU"
		Me.txtNumEntregaU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumEntregaU.Size = New System.Drawing.Size(103, 24)
		Me.txtNumEntregaU.TabIndex = 179
		Me.txtNumEntregaU.Tag = "corresp"
		Me.txtNumEntregaU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtEndEntregaU.AcceptsReturn = True
		Me.txtEndEntregaU.BackColor = System.Drawing.SystemColors.Window
		Me.txtEndEntregaU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEndEntregaU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEndEntregaU.Location = New System.Drawing.Point(59, 21)
		Me.txtEndEntregaU.MaxLength = 60
		Me.txtEndEntregaU.Name = "txtEndEntregaU"
		Me.txtEndEntregaU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEndEntregaU.Size = New System.Drawing.Size(515, 24)
		Me.txtEndEntregaU.TabIndex = 176
		Me.txtEndEntregaU.Tag = "corresp"
		Me.txtCidEntregaU.AcceptsReturn = True
		Me.txtCidEntregaU.BackColor = System.Drawing.SystemColors.Window
		Me.txtCidEntregaU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCidEntregaU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCidEntregaU.Location = New System.Drawing.Point(359, 67)
		Me.txtCidEntregaU.MaxLength = 60
		Me.txtCidEntregaU.Name = "txtCidEntregaU"
		Me.txtCidEntregaU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCidEntregaU.Size = New System.Drawing.Size(245, 24)
		Me.txtCidEntregaU.TabIndex = 187
		Me.txtCidEntregaU.Tag = "corresp"
		Me.txtBaiEntregaU.AcceptsReturn = True
		Me.txtBaiEntregaU.BackColor = System.Drawing.SystemColors.Window
		Me.txtBaiEntregaU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBaiEntregaU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBaiEntregaU.Location = New System.Drawing.Point(59, 67)
		Me.txtBaiEntregaU.MaxLength = 60
		Me.txtBaiEntregaU.Name = "txtBaiEntregaU"
		Me.txtBaiEntregaU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBaiEntregaU.Size = New System.Drawing.Size(245, 24)
		Me.txtBaiEntregaU.TabIndex = 185
		Me.txtBaiEntregaU.Tag = "corresp"
		Me.txtCepEntregaU.AcceptsReturn = True
		Me.txtCepEntregaU.BackColor = System.Drawing.SystemColors.Window
		Me.txtCepEntregaU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCepEntregaU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCepEntregaU.Location = New System.Drawing.Point(59, 90)
		Me.txtCepEntregaU.MaxLength = 10
		Me.txtCepEntregaU.Name = "txtCepEntregaU"
		Me.txtCepEntregaU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCepEntregaU.Size = New System.Drawing.Size(72, 24)
		Me.txtCepEntregaU.TabIndex = 191
		Me.txtCepEntregaU.Tag = "corresp"
		Me.txtCepEntregaU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.cmbUfEntregaU.BackColor = System.Drawing.SystemColors.Window
		Me.cmbUfEntregaU.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbUfEntregaU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbUfEntregaU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbUfEntregaU.Location = New System.Drawing.Point(207, 90)
		Me.cmbUfEntregaU.Name = "cmbUfEntregaU"
		Me.cmbUfEntregaU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbUfEntregaU.Size = New System.Drawing.Size(97, 25)
		Me.cmbUfEntregaU.TabIndex = 193
		Me._lblAux_88.AutoSize = True
		Me._lblAux_88.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_88.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_88.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_88, CType(88, Short))
		Me._lblAux_88.Location = New System.Drawing.Point(308, 94)
		Me._lblAux_88.Name = "_lblAux_88"
		Me._lblAux_88.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_88.Size = New System.Drawing.Size(56, 17)
		Me._lblAux_88.TabIndex = 194
		Me._lblAux_88.Text = "Distrito:"
		Me._lblAux_85.AutoSize = True
		Me._lblAux_85.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_85.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_85.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_85, CType(85, Short))
		Me._lblAux_85.Location = New System.Drawing.Point(613, 71)
		Me._lblAux_85.Name = "_lblAux_85"
		Me._lblAux_85.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_85.Size = New System.Drawing.Size(58, 17)
		Me._lblAux_85.TabIndex = 188
		Me._lblAux_85.Text = "Quadra:"
		Me._lblAux_82.AutoSize = True
		Me._lblAux_82.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_82.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_82.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_82, CType(82, Short))
		Me._lblAux_82.Location = New System.Drawing.Point(613, 48)
		Me._lblAux_82.Name = "_lblAux_82"
		Me._lblAux_82.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_82.Size = New System.Drawing.Size(40, 17)
		Me._lblAux_82.TabIndex = 182
		Me._lblAux_82.Text = "Lote:"
		Me._lblAux_81.AutoSize = True
		Me._lblAux_81.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_81.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_81.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_81, CType(81, Short))
		Me._lblAux_81.Location = New System.Drawing.Point(5, 48)
		Me._lblAux_81.Name = "_lblAux_81"
		Me._lblAux_81.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_81.Size = New System.Drawing.Size(56, 17)
		Me._lblAux_81.TabIndex = 180
		Me._lblAux_81.Text = "Compl.:"
		Me._lblAux_80.AutoSize = True
		Me._lblAux_80.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_80.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_80.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_80, CType(80, Short))
		Me._lblAux_80.Location = New System.Drawing.Point(613, 25)
		Me._lblAux_80.Name = "_lblAux_80"
		Me._lblAux_80.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_80.Size = New System.Drawing.Size(62, 17)
		Me._lblAux_80.TabIndex = 178
		Me._lblAux_80.Text = "Número:"
		Me._lblAux_87.AutoSize = True
		Me._lblAux_87.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_87.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_87.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_87, CType(87, Short))
		Me._lblAux_87.Location = New System.Drawing.Point(159, 94)
		Me._lblAux_87.Name = "_lblAux_87"
		Me._lblAux_87.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_87.Size = New System.Drawing.Size(37, 17)
		Me._lblAux_87.TabIndex = 192
		Me._lblAux_87.Text = "U.F.:"
		Me._lblAux_79.AutoSize = True
		Me._lblAux_79.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_79.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_79.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_79, CType(79, Short))
		Me._lblAux_79.Location = New System.Drawing.Point(5, 25)
		Me._lblAux_79.Name = "_lblAux_79"
		Me._lblAux_79.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_79.Size = New System.Drawing.Size(71, 17)
		Me._lblAux_79.TabIndex = 175
		Me._lblAux_79.Text = "Endereço:"
		Me._lblAux_84.AutoSize = True
		Me._lblAux_84.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_84.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_84.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_84, CType(84, Short))
		Me._lblAux_84.Location = New System.Drawing.Point(308, 71)
		Me._lblAux_84.Name = "_lblAux_84"
		Me._lblAux_84.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_84.Size = New System.Drawing.Size(54, 17)
		Me._lblAux_84.TabIndex = 186
		Me._lblAux_84.Text = "Cidade:"
		Me._lblAux_83.AutoSize = True
		Me._lblAux_83.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_83.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_83.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_83, CType(83, Short))
		Me._lblAux_83.Location = New System.Drawing.Point(5, 71)
		Me._lblAux_83.Name = "_lblAux_83"
		Me._lblAux_83.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_83.Size = New System.Drawing.Size(48, 17)
		Me._lblAux_83.TabIndex = 184
		Me._lblAux_83.Text = "Bairro:"
		Me._lblAux_86.AutoSize = True
		Me._lblAux_86.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_86.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_86.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_86, CType(86, Short))
		Me._lblAux_86.Location = New System.Drawing.Point(5, 94)
		Me._lblAux_86.Name = "_lblAux_86"
		Me._lblAux_86.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_86.Size = New System.Drawing.Size(50, 17)
		Me._lblAux_86.TabIndex = 190
		Me._lblAux_86.Text = "C.E.P.:"
		Me._fmeAuxUcEndereco_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAuxUcEndereco_0.Controls.Add(Me.cmbBancoU)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me.txtEndU)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me.cmdBuscaEndUnid)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me.txtNumeroU)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me.txtComplementU)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me.txtQuadraU)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me.txtLoteU)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me.txtCidadeU)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me.txtDistritoU)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me.txtUfU)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me.txtCepU)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me.txtBairroU)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me.txtAgencU)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me.txtccU)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me.txtDDDFoneU)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me.txtFoneU)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me._lblAux_66)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me._lblAux_76)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me._lblAux_77)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me._lblAux_78)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me._lblAux_68)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me._lblAux_69)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me._lblAux_64)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me._lblAux_70)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me._lblAux_71)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me._lblAux_65)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me._lblAux_72)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me._lblAux_67)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me._lblAux_73)
		Me._fmeAuxUcEndereco_0.Controls.Add(Me._lblAux_74)
		Me._fmeAuxUcEndereco_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAuxUcEndereco.SetIndex(Me._fmeAuxUcEndereco_0, CType(0, Short))
		Me._fmeAuxUcEndereco_0.Location = New System.Drawing.Point(5, 4)
		Me._fmeAuxUcEndereco_0.Name = "_fmeAuxUcEndereco_0"
		Me._fmeAuxUcEndereco_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAuxUcEndereco_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAuxUcEndereco_0.Size = New System.Drawing.Size(820, 132)
		Me._fmeAuxUcEndereco_0.TabIndex = 141
		Me._fmeAuxUcEndereco_0.TabStop = False
		Me.cmbBancoU.BackColor = System.Drawing.SystemColors.Window
		Me.cmbBancoU.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbBancoU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbBancoU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbBancoU.Location = New System.Drawing.Point(59, 105)
		Me.cmbBancoU.Name = "cmbBancoU"
		Me.cmbBancoU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbBancoU.Size = New System.Drawing.Size(431, 25)
		Me.cmbBancoU.TabIndex = 168
		Me.txtEndU.AcceptsReturn = True
		Me.txtEndU.BackColor = System.Drawing.SystemColors.Window
		Me.txtEndU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEndU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEndU.Location = New System.Drawing.Point(59, 13)
		Me.txtEndU.MaxLength = 60
		Me.txtEndU.Name = "txtEndU"
		Me.txtEndU.ReadOnly = True
		Me.txtEndU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEndU.Size = New System.Drawing.Size(515, 24)
		Me.txtEndU.TabIndex = 143
		Me.txtEndU.TabStop = False
		Me.txtEndU.Tag = "unidb"
		Me.cmdBuscaEndUnid.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBuscaEndUnid.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBuscaEndUnid.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBuscaEndUnid.Image = CType(resources.GetObject("cmdBuscaEndUnid.Image"), System.Drawing.Image)
		Me.cmdBuscaEndUnid.Location = New System.Drawing.Point(576, 11)
		Me.cmdBuscaEndUnid.Name = "cmdBuscaEndUnid"
		Me.cmdBuscaEndUnid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBuscaEndUnid.Size = New System.Drawing.Size(29, 26)
		Me.cmdBuscaEndUnid.TabIndex = 144
		Me.cmdBuscaEndUnid.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdBuscaEndUnid.UseVisualStyleBackColor = False
		Me.txtNumeroU.AcceptsReturn = True
		Me.txtNumeroU.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumeroU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumeroU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumeroU.Location = New System.Drawing.Point(664, 13)
		Me.txtNumeroU.MaxLength = 10
		Me.txtNumeroU.Name = "txtNumeroU"
		Me.txtNumeroU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumeroU.Size = New System.Drawing.Size(103, 24)
		Me.txtNumeroU.TabIndex = 146
		Me.txtNumeroU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtComplementU.AcceptsReturn = True
		Me.txtComplementU.BackColor = System.Drawing.SystemColors.Window
		Me.txtComplementU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtComplementU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtComplementU.Location = New System.Drawing.Point(59, 36)
		Me.txtComplementU.MaxLength = 100
		Me.txtComplementU.Name = "txtComplementU"
		Me.txtComplementU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtComplementU.Size = New System.Drawing.Size(546, 24)
		Me.txtComplementU.TabIndex = 148
		Me.txtQuadraU.AcceptsReturn = True
		Me.txtQuadraU.BackColor = System.Drawing.SystemColors.Window
		Me.txtQuadraU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtQuadraU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtQuadraU.Location = New System.Drawing.Point(664, 59)
		Me.txtQuadraU.MaxLength = 6
		Me.txtQuadraU.Name = "txtQuadraU"
		Me.txtQuadraU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtQuadraU.Size = New System.Drawing.Size(103, 24)
		Me.txtQuadraU.TabIndex = 156
		Me.txtQuadraU.Tag = "unidb"
		Me.txtQuadraU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtLoteU.AcceptsReturn = True
		Me.txtLoteU.BackColor = System.Drawing.SystemColors.Window
		Me.txtLoteU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLoteU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLoteU.Location = New System.Drawing.Point(664, 36)
		Me.txtLoteU.MaxLength = 6
		Me.txtLoteU.Name = "txtLoteU"
		Me.txtLoteU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLoteU.Size = New System.Drawing.Size(103, 24)
		Me.txtLoteU.TabIndex = 150
		Me.txtLoteU.Tag = "unidb"
		Me.txtLoteU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtCidadeU.AcceptsReturn = True
		Me.txtCidadeU.BackColor = System.Drawing.SystemColors.Window
		Me.txtCidadeU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCidadeU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCidadeU.Location = New System.Drawing.Point(359, 59)
		Me.txtCidadeU.MaxLength = 60
		Me.txtCidadeU.Name = "txtCidadeU"
		Me.txtCidadeU.ReadOnly = True
		Me.txtCidadeU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCidadeU.Size = New System.Drawing.Size(245, 24)
		Me.txtCidadeU.TabIndex = 154
		Me.txtCidadeU.TabStop = False
		Me.txtCidadeU.Tag = "unidb"
		Me.txtDistritoU.AcceptsReturn = True
		Me.txtDistritoU.BackColor = System.Drawing.SystemColors.Window
		Me.txtDistritoU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDistritoU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDistritoU.Location = New System.Drawing.Point(359, 82)
		Me.txtDistritoU.MaxLength = 60
		Me.txtDistritoU.Name = "txtDistritoU"
		Me.txtDistritoU.ReadOnly = True
		Me.txtDistritoU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDistritoU.Size = New System.Drawing.Size(245, 24)
		Me.txtDistritoU.TabIndex = 162
		Me.txtDistritoU.TabStop = False
		Me.txtUfU.AcceptsReturn = True
		Me.txtUfU.BackColor = System.Drawing.SystemColors.Window
		Me.txtUfU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUfU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUfU.Location = New System.Drawing.Point(221, 82)
		Me.txtUfU.MaxLength = 2
		Me.txtUfU.Name = "txtUfU"
		Me.txtUfU.ReadOnly = True
		Me.txtUfU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUfU.Size = New System.Drawing.Size(33, 24)
		Me.txtUfU.TabIndex = 160
		Me.txtUfU.Tag = "unidb"
		Me.txtUfU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtCepU.AcceptsReturn = True
		Me.txtCepU.BackColor = System.Drawing.SystemColors.Window
		Me.txtCepU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCepU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCepU.Location = New System.Drawing.Point(59, 82)
		Me.txtCepU.MaxLength = 10
		Me.txtCepU.Name = "txtCepU"
		Me.txtCepU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCepU.Size = New System.Drawing.Size(81, 24)
		Me.txtCepU.TabIndex = 158
		Me.txtCepU.Tag = "unidb"
		Me.txtCepU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtBairroU.AcceptsReturn = True
		Me.txtBairroU.BackColor = System.Drawing.SystemColors.Window
		Me.txtBairroU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBairroU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBairroU.Location = New System.Drawing.Point(59, 59)
		Me.txtBairroU.MaxLength = 60
		Me.txtBairroU.Name = "txtBairroU"
		Me.txtBairroU.ReadOnly = True
		Me.txtBairroU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBairroU.Size = New System.Drawing.Size(245, 24)
		Me.txtBairroU.TabIndex = 152
		Me.txtBairroU.TabStop = False
		Me.txtBairroU.Tag = "unidb"
		Me.txtAgencU.AcceptsReturn = True
		Me.txtAgencU.BackColor = System.Drawing.SystemColors.Window
		Me.txtAgencU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAgencU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAgencU.Location = New System.Drawing.Point(538, 105)
		Me.txtAgencU.MaxLength = 4
		Me.txtAgencU.Name = "txtAgencU"
		Me.txtAgencU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAgencU.Size = New System.Drawing.Size(67, 24)
		Me.txtAgencU.TabIndex = 170
		Me.txtAgencU.Text = " "
		Me.txtccU.AcceptsReturn = True
		Me.txtccU.BackColor = System.Drawing.Color.White
		Me.txtccU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtccU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtccU.Location = New System.Drawing.Point(664, 105)
		Me.txtccU.MaxLength = 12
		Me.txtccU.Name = "txtccU"
		Me.txtccU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtccU.Size = New System.Drawing.Size(103, 24)
		Me.txtccU.TabIndex = 172
		Me.txtccU.Text = " "
		Me.txtDDDFoneU.AcceptsReturn = True
		Me.txtDDDFoneU.BackColor = System.Drawing.SystemColors.Window
		Me.txtDDDFoneU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDDDFoneU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDDDFoneU.Location = New System.Drawing.Point(664, 82)
		Me.txtDDDFoneU.MaxLength = 2
		Me.txtDDDFoneU.Name = "txtDDDFoneU"
		Me.txtDDDFoneU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDDDFoneU.Size = New System.Drawing.Size(25, 24)
		Me.txtDDDFoneU.TabIndex = 165
		Me.txtDDDFoneU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtFoneU.AcceptsReturn = True
		Me.txtFoneU.BackColor = System.Drawing.SystemColors.Window
		Me.txtFoneU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFoneU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFoneU.Location = New System.Drawing.Point(698, 82)
		Me.txtFoneU.MaxLength = 9
		Me.txtFoneU.Name = "txtFoneU"
		Me.txtFoneU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFoneU.Size = New System.Drawing.Size(69, 24)
		Me.txtFoneU.TabIndex = 166
		Me.txtFoneU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me._lblAux_66.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_66.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_66.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_66, CType(66, Short))
		Me._lblAux_66.Location = New System.Drawing.Point(5, 40)
		Me._lblAux_66.Name = "_lblAux_66"
		Me._lblAux_66.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_66.Size = New System.Drawing.Size(49, 13)
		Me._lblAux_66.TabIndex = 147
		Me._lblAux_66.Text = "Compl.:"
		Me._lblAux_76.AutoSize = True
		Me._lblAux_76.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_76.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_76.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_76, CType(76, Short))
		Me._lblAux_76.Location = New System.Drawing.Point(5, 109)
		Me._lblAux_76.Name = "_lblAux_76"
		Me._lblAux_76.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_76.Size = New System.Drawing.Size(51, 17)
		Me._lblAux_76.TabIndex = 167
		Me._lblAux_76.Text = "Banco:"
		Me._lblAux_77.AutoSize = True
		Me._lblAux_77.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_77.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_77.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_77, CType(77, Short))
		Me._lblAux_77.Location = New System.Drawing.Point(493, 109)
		Me._lblAux_77.Name = "_lblAux_77"
		Me._lblAux_77.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_77.Size = New System.Drawing.Size(60, 17)
		Me._lblAux_77.TabIndex = 169
		Me._lblAux_77.Text = "Agência:"
		Me._lblAux_78.AutoSize = True
		Me._lblAux_78.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_78.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_78.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_78, CType(78, Short))
		Me._lblAux_78.Location = New System.Drawing.Point(614, 109)
		Me._lblAux_78.Name = "_lblAux_78"
		Me._lblAux_78.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_78.Size = New System.Drawing.Size(58, 17)
		Me._lblAux_78.TabIndex = 171
		Me._lblAux_78.Text = "C/Corr.:"
		Me._lblAux_68.AutoSize = True
		Me._lblAux_68.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_68.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_68.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_68, CType(68, Short))
		Me._lblAux_68.Location = New System.Drawing.Point(5, 63)
		Me._lblAux_68.Name = "_lblAux_68"
		Me._lblAux_68.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_68.Size = New System.Drawing.Size(48, 17)
		Me._lblAux_68.TabIndex = 151
		Me._lblAux_68.Text = "Bairro:"
		Me._lblAux_69.AutoSize = True
		Me._lblAux_69.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_69.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_69.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_69, CType(69, Short))
		Me._lblAux_69.Location = New System.Drawing.Point(308, 63)
		Me._lblAux_69.Name = "_lblAux_69"
		Me._lblAux_69.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_69.Size = New System.Drawing.Size(54, 17)
		Me._lblAux_69.TabIndex = 153
		Me._lblAux_69.Text = "Cidade:"
		Me._lblAux_64.AutoSize = True
		Me._lblAux_64.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_64.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_64.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_64, CType(64, Short))
		Me._lblAux_64.Location = New System.Drawing.Point(5, 17)
		Me._lblAux_64.Name = "_lblAux_64"
		Me._lblAux_64.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_64.Size = New System.Drawing.Size(71, 17)
		Me._lblAux_64.TabIndex = 142
		Me._lblAux_64.Text = "Endereço:"
		Me._lblAux_70.AutoSize = True
		Me._lblAux_70.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_70.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_70.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_70, CType(70, Short))
		Me._lblAux_70.Location = New System.Drawing.Point(614, 63)
		Me._lblAux_70.Name = "_lblAux_70"
		Me._lblAux_70.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_70.Size = New System.Drawing.Size(58, 17)
		Me._lblAux_70.TabIndex = 155
		Me._lblAux_70.Text = "Quadra:"
		Me._lblAux_71.AutoSize = True
		Me._lblAux_71.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_71.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_71.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_71, CType(71, Short))
		Me._lblAux_71.Location = New System.Drawing.Point(5, 86)
		Me._lblAux_71.Name = "_lblAux_71"
		Me._lblAux_71.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_71.Size = New System.Drawing.Size(50, 17)
		Me._lblAux_71.TabIndex = 157
		Me._lblAux_71.Text = "C.E.P.:"
		Me._lblAux_65.AutoSize = True
		Me._lblAux_65.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_65.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_65.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_65, CType(65, Short))
		Me._lblAux_65.Location = New System.Drawing.Point(614, 17)
		Me._lblAux_65.Name = "_lblAux_65"
		Me._lblAux_65.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_65.Size = New System.Drawing.Size(62, 17)
		Me._lblAux_65.TabIndex = 145
		Me._lblAux_65.Text = "Número:"
		Me._lblAux_72.AutoSize = True
		Me._lblAux_72.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_72.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_72.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_72, CType(72, Short))
		Me._lblAux_72.Location = New System.Drawing.Point(184, 86)
		Me._lblAux_72.Name = "_lblAux_72"
		Me._lblAux_72.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_72.Size = New System.Drawing.Size(37, 17)
		Me._lblAux_72.TabIndex = 159
		Me._lblAux_72.Text = "U.F.:"
		Me._lblAux_67.AutoSize = True
		Me._lblAux_67.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_67.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_67.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_67, CType(67, Short))
		Me._lblAux_67.Location = New System.Drawing.Point(614, 40)
		Me._lblAux_67.Name = "_lblAux_67"
		Me._lblAux_67.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_67.Size = New System.Drawing.Size(40, 17)
		Me._lblAux_67.TabIndex = 149
		Me._lblAux_67.Text = "Lote:"
		Me._lblAux_73.AutoSize = True
		Me._lblAux_73.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_73.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_73.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_73, CType(73, Short))
		Me._lblAux_73.Location = New System.Drawing.Point(308, 86)
		Me._lblAux_73.Name = "_lblAux_73"
		Me._lblAux_73.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_73.Size = New System.Drawing.Size(56, 17)
		Me._lblAux_73.TabIndex = 161
		Me._lblAux_73.Text = "Distrito:"
		Me._lblAux_74.AutoSize = True
		Me._lblAux_74.BackColor = System.Drawing.Color.Transparent
		Me._lblAux_74.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_74.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_74, CType(74, Short))
		Me._lblAux_74.Location = New System.Drawing.Point(614, 86)
		Me._lblAux_74.Name = "_lblAux_74"
		Me._lblAux_74.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_74.Size = New System.Drawing.Size(45, 17)
		Me._lblAux_74.TabIndex = 163
		Me._lblAux_74.Text = "Telef.:"
		Me._fmeAuxUcOutros_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAuxUcOutros_1.Controls.Add(Me.cmdLimparAgrupamento)
		Me._fmeAuxUcOutros_1.Controls.Add(Me.cmdLocZlcAgrupa)
		Me._fmeAuxUcOutros_1.Controls.Add(Me.txtAgrupaConta)
		Me._fmeAuxUcOutros_1.Controls.Add(Me.txtAgrupaLivro)
		Me._fmeAuxUcOutros_1.Controls.Add(Me.txtAgrupaZona)
		Me._fmeAuxUcOutros_1.Controls.Add(Me.txtAgrupaNome)
		Me._fmeAuxUcOutros_1.Controls.Add(Me.txtAgrupaRota)
		Me._fmeAuxUcOutros_1.Controls.Add(Me._lblAux_92)
		Me._fmeAuxUcOutros_1.Controls.Add(Me._lblAux_95)
		Me._fmeAuxUcOutros_1.Controls.Add(Me._lblAux_96)
		Me._fmeAuxUcOutros_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAuxUcOutros.SetIndex(Me._fmeAuxUcOutros_1, CType(1, Short))
		Me._fmeAuxUcOutros_1.Location = New System.Drawing.Point(4, 266)
		Me._fmeAuxUcOutros_1.Name = "_fmeAuxUcOutros_1"
		Me._fmeAuxUcOutros_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAuxUcOutros_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAuxUcOutros_1.Size = New System.Drawing.Size(821, 47)
		Me._fmeAuxUcOutros_1.TabIndex = 270
		Me._fmeAuxUcOutros_1.TabStop = False
		Me._fmeAuxUcOutros_1.Text = "Agrupar impressão com a seguinte UC:"
		Me.cmdLimparAgrupamento.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLimparAgrupamento.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLimparAgrupamento.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLimparAgrupamento.Image = CType(resources.GetObject("cmdLimparAgrupamento.Image"), System.Drawing.Image)
		Me.cmdLimparAgrupamento.Location = New System.Drawing.Point(211, 13)
		Me.cmdLimparAgrupamento.Name = "cmdLimparAgrupamento"
		Me.cmdLimparAgrupamento.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLimparAgrupamento.Size = New System.Drawing.Size(29, 26)
		Me.cmdLimparAgrupamento.TabIndex = 277
		Me.cmdLimparAgrupamento.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLimparAgrupamento.UseVisualStyleBackColor = False
		Me.cmdLocZlcAgrupa.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocZlcAgrupa.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocZlcAgrupa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocZlcAgrupa.Image = CType(resources.GetObject("cmdLocZlcAgrupa.Image"), System.Drawing.Image)
		Me.cmdLocZlcAgrupa.Location = New System.Drawing.Point(182, 13)
		Me.cmdLocZlcAgrupa.Name = "cmdLocZlcAgrupa"
		Me.cmdLocZlcAgrupa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocZlcAgrupa.Size = New System.Drawing.Size(29, 26)
		Me.cmdLocZlcAgrupa.TabIndex = 276
		Me.cmdLocZlcAgrupa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocZlcAgrupa.UseVisualStyleBackColor = False
		Me.txtAgrupaConta.AcceptsReturn = True
		Me.txtAgrupaConta.BackColor = System.Drawing.SystemColors.Window
		Me.txtAgrupaConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAgrupaConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAgrupaConta.Location = New System.Drawing.Point(131, 16)
		Me.txtAgrupaConta.MaxLength = 6
		Me.txtAgrupaConta.Name = "txtAgrupaConta"
		Me.txtAgrupaConta.ReadOnly = True
		Me.txtAgrupaConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAgrupaConta.Size = New System.Drawing.Size(49, 24)
		Me.txtAgrupaConta.TabIndex = 275
		Me.txtAgrupaConta.TabStop = False
		Me.txtAgrupaConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtAgrupaLivro.AcceptsReturn = True
		Me.txtAgrupaLivro.BackColor = System.Drawing.SystemColors.Window
		Me.txtAgrupaLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAgrupaLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAgrupaLivro.Location = New System.Drawing.Point(107, 16)
		Me.txtAgrupaLivro.MaxLength = 2
		Me.txtAgrupaLivro.Name = "txtAgrupaLivro"
		Me.txtAgrupaLivro.ReadOnly = True
		Me.txtAgrupaLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAgrupaLivro.Size = New System.Drawing.Size(25, 24)
		Me.txtAgrupaLivro.TabIndex = 274
		Me.txtAgrupaLivro.TabStop = False
		Me.txtAgrupaLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtAgrupaZona.AcceptsReturn = True
		Me.txtAgrupaZona.BackColor = System.Drawing.SystemColors.Window
		Me.txtAgrupaZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAgrupaZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAgrupaZona.Location = New System.Drawing.Point(74, 16)
		Me.txtAgrupaZona.MaxLength = 3
		Me.txtAgrupaZona.Name = "txtAgrupaZona"
		Me.txtAgrupaZona.ReadOnly = True
		Me.txtAgrupaZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAgrupaZona.Size = New System.Drawing.Size(31, 24)
		Me.txtAgrupaZona.TabIndex = 273
		Me.txtAgrupaZona.TabStop = False
		Me.txtAgrupaZona.Tag = "unidb"
		Me.txtAgrupaZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtAgrupaNome.AcceptsReturn = True
		Me.txtAgrupaNome.BackColor = System.Drawing.SystemColors.Menu
		Me.txtAgrupaNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAgrupaNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAgrupaNome.Location = New System.Drawing.Point(382, 17)
		Me.txtAgrupaNome.MaxLength = 0
		Me.txtAgrupaNome.Name = "txtAgrupaNome"
		Me.txtAgrupaNome.ReadOnly = True
		Me.txtAgrupaNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAgrupaNome.Size = New System.Drawing.Size(382, 24)
		Me.txtAgrupaNome.TabIndex = 272
		Me.txtAgrupaNome.TabStop = False
		Me.txtAgrupaNome.Tag = "unidb"
		Me.txtAgrupaRota.AcceptsReturn = True
		Me.txtAgrupaRota.BackColor = System.Drawing.SystemColors.Menu
		Me.txtAgrupaRota.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAgrupaRota.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAgrupaRota.Location = New System.Drawing.Point(277, 16)
		Me.txtAgrupaRota.MaxLength = 9
		Me.txtAgrupaRota.Name = "txtAgrupaRota"
		Me.txtAgrupaRota.ReadOnly = True
		Me.txtAgrupaRota.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAgrupaRota.Size = New System.Drawing.Size(65, 24)
		Me.txtAgrupaRota.TabIndex = 271
		Me.txtAgrupaRota.TabStop = False
		Me.txtAgrupaRota.Tag = "unidb"
		Me.txtAgrupaRota.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me._lblAux_92.AutoSize = True
		Me._lblAux_92.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_92.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_92.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_92, CType(92, Short))
		Me._lblAux_92.Location = New System.Drawing.Point(3, 20)
		Me._lblAux_92.Name = "_lblAux_92"
		Me._lblAux_92.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_92.Size = New System.Drawing.Size(89, 17)
		Me._lblAux_92.TabIndex = 280
		Me._lblAux_92.Text = "Identificação:"
		Me._lblAux_95.AutoSize = True
		Me._lblAux_95.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_95.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_95.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_95, CType(95, Short))
		Me._lblAux_95.Location = New System.Drawing.Point(346, 20)
		Me._lblAux_95.Name = "_lblAux_95"
		Me._lblAux_95.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_95.Size = New System.Drawing.Size(49, 17)
		Me._lblAux_95.TabIndex = 279
		Me._lblAux_95.Text = "Nome:"
		Me._lblAux_96.AutoSize = True
		Me._lblAux_96.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_96.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_96.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_96, CType(96, Short))
		Me._lblAux_96.Location = New System.Drawing.Point(243, 20)
		Me._lblAux_96.Name = "_lblAux_96"
		Me._lblAux_96.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_96.Size = New System.Drawing.Size(42, 17)
		Me._lblAux_96.TabIndex = 278
		Me._lblAux_96.Text = "Rota:"
		Me._fmeAuxUcOutros_2.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAuxUcOutros_2.Controls.Add(Me.cmbAgrupa)
		Me._fmeAuxUcOutros_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAuxUcOutros.SetIndex(Me._fmeAuxUcOutros_2, CType(2, Short))
		Me._fmeAuxUcOutros_2.Location = New System.Drawing.Point(4, 314)
		Me._fmeAuxUcOutros_2.Name = "_fmeAuxUcOutros_2"
		Me._fmeAuxUcOutros_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAuxUcOutros_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAuxUcOutros_2.Size = New System.Drawing.Size(821, 40)
		Me._fmeAuxUcOutros_2.TabIndex = 281
		Me._fmeAuxUcOutros_2.TabStop = False
		Me._fmeAuxUcOutros_2.Text = "Grupo Agrupamento"
		Me.cmbAgrupa.BackColor = System.Drawing.SystemColors.Window
		Me.cmbAgrupa.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbAgrupa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbAgrupa.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbAgrupa.Location = New System.Drawing.Point(8, 14)
		Me.cmbAgrupa.Name = "cmbAgrupa"
		Me.cmbAgrupa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbAgrupa.Size = New System.Drawing.Size(746, 25)
		Me.cmbAgrupa.TabIndex = 282
		Me._TabUnidCons_TabPage2.Controls.Add(Me.txtHistoricoU)
		Me._TabUnidCons_TabPage2.Controls.Add(Me.txtObservacao)
		Me._TabUnidCons_TabPage2.Controls.Add(Me._lblAux_94)
		Me._TabUnidCons_TabPage2.Location = New System.Drawing.Point(4, 22)
		Me._TabUnidCons_TabPage2.Name = "_TabUnidCons_TabPage2"
		Me._TabUnidCons_TabPage2.Size = New System.Drawing.Size(842, 363)
		Me._TabUnidCons_TabPage2.TabIndex = 2
		Me._TabUnidCons_TabPage2.Text = "Histórico"
		Me.txtHistoricoU.AcceptsReturn = True
		Me.txtHistoricoU.BackColor = System.Drawing.SystemColors.Window
		Me.txtHistoricoU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtHistoricoU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHistoricoU.Location = New System.Drawing.Point(13, 12)
		Me.txtHistoricoU.MaxLength = 0
		Me.txtHistoricoU.Multiline = True
		Me.txtHistoricoU.Name = "txtHistoricoU"
		Me.txtHistoricoU.ReadOnly = True
		Me.txtHistoricoU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHistoricoU.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtHistoricoU.Size = New System.Drawing.Size(812, 181)
		Me.txtHistoricoU.TabIndex = 334
		Me.txtHistoricoU.TabStop = False
		Me.txtHistoricoU.Tag = "1"
		Me.txtHistoricoU.WordWrap = False
		Me.txtObservacao.AcceptsReturn = True
		Me.txtObservacao.BackColor = System.Drawing.SystemColors.Window
		Me.txtObservacao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtObservacao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtObservacao.Location = New System.Drawing.Point(61, 209)
		Me.txtObservacao.MaxLength = 0
		Me.txtObservacao.Multiline = True
		Me.txtObservacao.Name = "txtObservacao"
		Me.txtObservacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtObservacao.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtObservacao.Size = New System.Drawing.Size(764, 142)
		Me.txtObservacao.TabIndex = 333
		Me._lblAux_94.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_94.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_94.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_94, CType(94, Short))
		Me._lblAux_94.Location = New System.Drawing.Point(10, 279)
		Me._lblAux_94.Name = "_lblAux_94"
		Me._lblAux_94.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_94.Size = New System.Drawing.Size(47, 14)
		Me._lblAux_94.TabIndex = 335
		Me._lblAux_94.Text = "Obs.:"
		Me._TabUnidCons_TabPage3.Controls.Add(Me._fmeMedidor_1)
		Me._TabUnidCons_TabPage3.Controls.Add(Me._fmeMedidor_0)
		Me._TabUnidCons_TabPage3.Controls.Add(Me._fmeMedidor_3)
		Me._TabUnidCons_TabPage3.Location = New System.Drawing.Point(4, 22)
		Me._TabUnidCons_TabPage3.Name = "_TabUnidCons_TabPage3"
		Me._TabUnidCons_TabPage3.Size = New System.Drawing.Size(842, 363)
		Me._TabUnidCons_TabPage3.TabIndex = 3
		Me._TabUnidCons_TabPage3.Text = "Medidores"
		Me._fmeMedidor_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeMedidor_1.Controls.Add(Me.txtModelo)
		Me._fmeMedidor_1.Controls.Add(Me.txtDisjuntorU)
		Me._fmeMedidor_1.Controls.Add(Me.txtTransfU)
		Me._fmeMedidor_1.Controls.Add(Me.cmbFaseLigU)
		Me._fmeMedidor_1.Controls.Add(Me.txtDtaFabMedidorU)
		Me._fmeMedidor_1.Controls.Add(Me.txtDtaInstMedidorU)
		Me._fmeMedidor_1.Controls.Add(Me.txtMarcaU)
		Me._fmeMedidor_1.Controls.Add(Me.txtLacreU)
		Me._fmeMedidor_1.Controls.Add(Me._lblAux_101)
		Me._fmeMedidor_1.Controls.Add(Me._lblAux_106)
		Me._fmeMedidor_1.Controls.Add(Me._lblAux_105)
		Me._fmeMedidor_1.Controls.Add(Me._lblAux_107)
		Me._fmeMedidor_1.Controls.Add(Me._lblAux_100)
		Me._fmeMedidor_1.Controls.Add(Me._lblAux_103)
		Me._fmeMedidor_1.Controls.Add(Me._lblAux_102)
		Me._fmeMedidor_1.Controls.Add(Me._lblAux_104)
		Me._fmeMedidor_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeMedidor.SetIndex(Me._fmeMedidor_1, CType(1, Short))
		Me._fmeMedidor_1.Location = New System.Drawing.Point(203, 13)
		Me._fmeMedidor_1.Name = "_fmeMedidor_1"
		Me._fmeMedidor_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeMedidor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeMedidor_1.Size = New System.Drawing.Size(613, 148)
		Me._fmeMedidor_1.TabIndex = 204
		Me._fmeMedidor_1.TabStop = False
		Me._fmeMedidor_1.Text = "Outras Informações"
		Me.txtModelo.AcceptsReturn = True
		Me.txtModelo.BackColor = System.Drawing.SystemColors.Window
		Me.txtModelo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtModelo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtModelo.Location = New System.Drawing.Point(96, 47)
		Me.txtModelo.MaxLength = 30
		Me.txtModelo.Name = "txtModelo"
		Me.txtModelo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtModelo.Size = New System.Drawing.Size(208, 24)
		Me.txtModelo.TabIndex = 208
		Me.txtDisjuntorU.AcceptsReturn = True
		Me.txtDisjuntorU.BackColor = System.Drawing.SystemColors.Window
		Me.txtDisjuntorU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDisjuntorU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDisjuntorU.Location = New System.Drawing.Point(366, 47)
		Me.txtDisjuntorU.MaxLength = 11
		Me.txtDisjuntorU.Name = "txtDisjuntorU"
		Me.txtDisjuntorU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDisjuntorU.Size = New System.Drawing.Size(97, 24)
		Me.txtDisjuntorU.TabIndex = 216
		Me.txtDisjuntorU.Text = " "
		Me.txtDisjuntorU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtTransfU.AcceptsReturn = True
		Me.txtTransfU.BackColor = System.Drawing.SystemColors.Window
		Me.txtTransfU.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTransfU.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTransfU.Location = New System.Drawing.Point(366, 79)
		Me.txtTransfU.MaxLength = 10
		Me.txtTransfU.Name = "txtTransfU"
		Me.txtTransfU.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTransfU.Size = New System.Drawing.Size(97, 24)
		Me.txtTransfU.TabIndex = 218
		Me.txtTransfU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.cmbFaseLigU.BackColor = System.Drawing.SystemColors.Window
		Me.cmbFaseLigU.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbFaseLigU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbFaseLigU.ForeColor = System.Drawing.SystemColors.WindowText
	End Sub
#End Region 
End Class
