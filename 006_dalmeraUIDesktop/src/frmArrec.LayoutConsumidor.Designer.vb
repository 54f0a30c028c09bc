Partial Class frmArrec
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()

		'NOTE: The following procedure is required by the Windows Form Designer
		'It can be modified using the Windows Form Designer.
		'Do not modify it using the code editor.
        _lblAuxi_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_9.Size = New System.Drawing.Size(39, 13)
        _lblAuxi_9.TabIndex = 53
        _lblAuxi_9.Text = "Bairro:"
        _fmeAux_12.BackColor = System.Drawing.SystemColors.Control
        _fmeAux_12.Controls.Add(cmbDiaVenc)
        _fmeAux_12.Controls.Add(chkApSaude)
        _fmeAux_12.Controls.Add(txtNomeU)
        _fmeAux_12.Controls.Add(txtRota)
        _fmeAux_12.Controls.Add(txtIdent)
        _fmeAux_12.Controls.Add(txtRgU)
        _fmeAux_12.Controls.Add(txtInscU)
        _fmeAux_12.Controls.Add(txtClasse)
        _fmeAux_12.Controls.Add(txtNis)
        _fmeAux_12.Controls.Add(txtCpfCnpjU)
        _fmeAux_12.Controls.Add(txtDescrClasse)
        _fmeAux_12.Controls.Add(_lblAuxi_20)
        _fmeAux_12.Controls.Add(_lblAuxi_2)
        _fmeAux_12.Controls.Add(_lblAuxi_1)
        _fmeAux_12.Controls.Add(_lblAuxi_0)
        _fmeAux_12.Controls.Add(_lblAuxi_7)
        _fmeAux_12.Controls.Add(_lblAuxi_4)
        _fmeAux_12.Controls.Add(_lblAuxi_5)
        _fmeAux_12.Controls.Add(_lblAuxi_6)
        _fmeAux_12.Controls.Add(_lblAuxi_3)
        _fmeAux_12.ForeColor = System.Drawing.SystemColors.ControlText
        fmeAux.SetIndex(_fmeAux_12, CType(12, Short))
        _fmeAux_12.Location = New System.Drawing.Point(4, 3)
        _fmeAux_12.Name = "_fmeAux_12"
        _fmeAux_12.Padding = New System.Windows.Forms.Padding(0)
        _fmeAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        _fmeAux_12.Size = New System.Drawing.Size(827, 87)
        _fmeAux_12.TabIndex = 13
        _fmeAux_12.TabStop = False
        _fmeAux_12.Text = "Dados"
        cmbDiaVenc.BackColor = System.Drawing.SystemColors.Window
        cmbDiaVenc.Cursor = System.Windows.Forms.Cursors.Default
        cmbDiaVenc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbDiaVenc.ForeColor = System.Drawing.SystemColors.WindowText
        cmbDiaVenc.Location = New System.Drawing.Point(777, 13)
        cmbDiaVenc.Name = "cmbDiaVenc"
        cmbDiaVenc.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmbDiaVenc.Size = New System.Drawing.Size(45, 21)
        cmbDiaVenc.TabIndex = 25
        chkApSaude.BackColor = System.Drawing.SystemColors.Control
        chkApSaude.Cursor = System.Windows.Forms.Cursors.Default
        chkApSaude.ForeColor = System.Drawing.SystemColors.ControlText
        chkApSaude.Location = New System.Drawing.Point(695, 62)
        chkApSaude.Name = "chkApSaude"
        chkApSaude.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkApSaude.Size = New System.Drawing.Size(127, 17)
        chkApSaude.TabIndex = 33
        chkApSaude.Text = "Aparelho de Saúde"
        chkApSaude.UseVisualStyleBackColor = False
        txtNomeU.AcceptsReturn = True
        txtNomeU.BackColor = System.Drawing.SystemColors.Window
        txtNomeU.Cursor = System.Windows.Forms.Cursors.IBeam
        txtNomeU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtNomeU.ForeColor = System.Drawing.SystemColors.WindowText
        txtNomeU.Location = New System.Drawing.Point(57, 37)
        txtNomeU.MaxLength = 85
        txtNomeU.Name = "txtNomeU"
        txtNomeU.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtNomeU.Size = New System.Drawing.Size(765, 21)
        txtNomeU.TabIndex = 27
        txtRota.AcceptsReturn = True
        txtRota.BackColor = System.Drawing.SystemColors.Control
        txtRota.Cursor = System.Windows.Forms.Cursors.IBeam
        txtRota.ForeColor = System.Drawing.SystemColors.WindowText
        txtRota.Location = New System.Drawing.Point(188, 13)
        txtRota.MaxLength = 0
        txtRota.Name = "txtRota"
        txtRota.ReadOnly = True
        txtRota.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtRota.Size = New System.Drawing.Size(71, 21)
        txtRota.TabIndex = 17
        txtRota.TabStop = False
        txtRota.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtRgU.AcceptsReturn = True
        txtRgU.BackColor = System.Drawing.SystemColors.Window
        txtRgU.Cursor = System.Windows.Forms.Cursors.IBeam
        txtRgU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtRgU.ForeColor = System.Drawing.SystemColors.WindowText
        txtRgU.Location = New System.Drawing.Point(601, 13)
        txtRgU.MaxLength = 0
        txtRgU.Name = "txtRgU"
        txtRgU.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtRgU.Size = New System.Drawing.Size(113, 21)
        txtRgU.TabIndex = 23
        txtRgU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtInscU.AcceptsReturn = True
        txtInscU.BackColor = System.Drawing.SystemColors.Window
        txtInscU.Cursor = System.Windows.Forms.Cursors.IBeam
        txtInscU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtInscU.ForeColor = System.Drawing.SystemColors.WindowText
        txtInscU.Location = New System.Drawing.Point(466, 13)
        txtInscU.MaxLength = 0
        txtInscU.Name = "txtInscU"
        txtInscU.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtInscU.Size = New System.Drawing.Size(113, 21)
        txtInscU.TabIndex = 21
        txtInscU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtNis.AcceptsReturn = True
        txtNis.BackColor = System.Drawing.SystemColors.Control
        txtNis.Cursor = System.Windows.Forms.Cursors.IBeam
        txtNis.ForeColor = System.Drawing.SystemColors.WindowText
        txtNis.Location = New System.Drawing.Point(567, 60)
        txtNis.MaxLength = 0
        txtNis.Name = "txtNis"
        txtNis.ReadOnly = True
        txtNis.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtNis.Size = New System.Drawing.Size(122, 21)
        txtNis.TabIndex = 32
        txtNis.TabStop = False
        txtCpfCnpjU.AcceptsReturn = True
        txtCpfCnpjU.BackColor = System.Drawing.SystemColors.Window
        txtCpfCnpjU.Cursor = System.Windows.Forms.Cursors.IBeam
        txtCpfCnpjU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtCpfCnpjU.ForeColor = System.Drawing.SystemColors.WindowText
        txtCpfCnpjU.Location = New System.Drawing.Point(316, 13)
        txtCpfCnpjU.MaxLength = 18
        txtCpfCnpjU.Name = "txtCpfCnpjU"
        txtCpfCnpjU.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtCpfCnpjU.Size = New System.Drawing.Size(129, 21)
        txtCpfCnpjU.TabIndex = 19
        txtCpfCnpjU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtDescrClasse.AcceptsReturn = True
        txtDescrClasse.BackColor = System.Drawing.SystemColors.Control
        txtDescrClasse.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDescrClasse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtDescrClasse.ForeColor = System.Drawing.SystemColors.WindowText
        txtDescrClasse.Location = New System.Drawing.Point(99, 60)
        txtDescrClasse.MaxLength = 0
        txtDescrClasse.Name = "txtDescrClasse"
        txtDescrClasse.ReadOnly = True
        txtDescrClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDescrClasse.Size = New System.Drawing.Size(415, 21)
        txtDescrClasse.TabIndex = 30
        txtDescrClasse.TabStop = False
        _lblAuxi_20.AutoSize = True
        _lblAuxi_20.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_20.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_20.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_20, CType(20, Short))
        _lblAuxi_20.Location = New System.Drawing.Point(740, 17)
        _lblAuxi_20.Name = "_lblAuxi_20"
        _lblAuxi_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_20.Size = New System.Drawing.Size(38, 13)
        _lblAuxi_20.TabIndex = 24
        _lblAuxi_20.Text = "Vecto:"
        _lblAuxi_2.AutoSize = True
        _lblAuxi_2.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_2.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_2.ForeColor = System.Drawing.SystemColors.WindowText
        lblAuxi.SetIndex(_lblAuxi_2, CType(2, Short))
        _lblAuxi_2.Location = New System.Drawing.Point(4, 40)
        _lblAuxi_2.Name = "_lblAuxi_2"
        _lblAuxi_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_2.Size = New System.Drawing.Size(38, 13)
        _lblAuxi_2.TabIndex = 26
        _lblAuxi_2.Text = "Nome:"
        _lblAuxi_1.AutoSize = True
        _lblAuxi_1.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_1.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_1.ForeColor = System.Drawing.SystemColors.WindowText
        lblAuxi.SetIndex(_lblAuxi_1, CType(1, Short))
        _lblAuxi_1.Location = New System.Drawing.Point(157, 17)
        _lblAuxi_1.Name = "_lblAuxi_1"
        _lblAuxi_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_1.Size = New System.Drawing.Size(34, 13)
        _lblAuxi_1.TabIndex = 16
        _lblAuxi_1.Text = "Rota:"
        _lblAuxi_0.AutoSize = True
        _lblAuxi_0.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_0.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_0.ForeColor = System.Drawing.SystemColors.WindowText
        lblAuxi.SetIndex(_lblAuxi_0, CType(0, Short))
        _lblAuxi_0.Location = New System.Drawing.Point(4, 17)
        _lblAuxi_0.Name = "_lblAuxi_0"
        _lblAuxi_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_0.Size = New System.Drawing.Size(41, 13)
        _lblAuxi_0.TabIndex = 14
        _lblAuxi_0.Text = "Ident.:"
        _lblAuxi_7.AutoSize = True
        _lblAuxi_7.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_7.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_7.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_7, CType(7, Short))
        _lblAuxi_7.Location = New System.Drawing.Point(583, 17)
        _lblAuxi_7.Name = "_lblAuxi_7"
        _lblAuxi_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_7.Size = New System.Drawing.Size(25, 13)
        _lblAuxi_7.TabIndex = 22
        _lblAuxi_7.Text = "RG:"
        _lblAuxi_4.AutoSize = True
        _lblAuxi_4.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_4.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_4.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_4, CType(4, Short))
        _lblAuxi_4.Location = New System.Drawing.Point(448, 17)
        _lblAuxi_4.Name = "_lblAuxi_4"
        _lblAuxi_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_4.Size = New System.Drawing.Size(21, 13)
        _lblAuxi_4.TabIndex = 20
        _lblAuxi_4.Text = "IE:"
        _lblAuxi_5.AutoSize = True
        _lblAuxi_5.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_5.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_5.ForeColor = System.Drawing.SystemColors.WindowText
        lblAuxi.SetIndex(_lblAuxi_5, CType(5, Short))
        _lblAuxi_5.Location = New System.Drawing.Point(4, 64)
        _lblAuxi_5.Name = "_lblAuxi_5"
        _lblAuxi_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_5.Size = New System.Drawing.Size(42, 13)
        _lblAuxi_5.TabIndex = 28
        _lblAuxi_5.Text = "Classe:"
        _lblAuxi_6.AutoSize = True
        _lblAuxi_6.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_6.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_6.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_6, CType(6, Short))
        _lblAuxi_6.Location = New System.Drawing.Point(545, 64)
        _lblAuxi_6.Name = "_lblAuxi_6"
        _lblAuxi_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_6.Size = New System.Drawing.Size(28, 13)
        _lblAuxi_6.TabIndex = 31
        _lblAuxi_6.Text = "NIS:"
        _lblAuxi_3.AutoSize = True
        _lblAuxi_3.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_3.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_3.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_3, CType(3, Short))
        _lblAuxi_3.Location = New System.Drawing.Point(263, 17)
        _lblAuxi_3.Name = "_lblAuxi_3"
        _lblAuxi_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_3.Size = New System.Drawing.Size(59, 13)
        _lblAuxi_3.TabIndex = 18
        _lblAuxi_3.Text = "CPF/CNPJ:"
        _SSTab1_TabPage1.Controls.Add(_fmeAux_19)
        _SSTab1_TabPage1.Controls.Add(_fmeAux_15)
        _SSTab1_TabPage1.Controls.Add(_fmeAux_14)
        _SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        _SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        _SSTab1_TabPage1.Size = New System.Drawing.Size(828, 249)
        _SSTab1_TabPage1.TabIndex = 1
        _SSTab1_TabPage1.Text = "Consumidor"
        _fmeAux_19.BackColor = System.Drawing.SystemColors.Control
        _fmeAux_19.Controls.Add(txtObsCons)
        _fmeAux_19.Controls.Add(txtEmail)
        _fmeAux_19.Controls.Add(txtDddTel)
        _fmeAux_19.Controls.Add(txtDddCel)
        _fmeAux_19.Controls.Add(txtNomePai)
        _fmeAux_19.Controls.Add(txtNomeMae)
        _fmeAux_19.Controls.Add(txtDddFax)
        _fmeAux_19.Controls.Add(txtTel)
        _fmeAux_19.Controls.Add(txtCel)
        _fmeAux_19.Controls.Add(txtFax)
        _fmeAux_19.Controls.Add(_lblAuxi_112)
        _fmeAux_19.Controls.Add(_lblAuxi_49)
        _fmeAux_19.Controls.Add(_lblAuxi_51)
        _fmeAux_19.Controls.Add(_lblAuxi_54)
        _fmeAux_19.Controls.Add(_lblAuxi_57)
        _fmeAux_19.Controls.Add(_lblAuxi_50)
        _fmeAux_19.Controls.Add(_lblAuxi_52)
        _fmeAux_19.Controls.Add(_lblAuxi_53)
        _fmeAux_19.Controls.Add(_lblAuxi_55)
        _fmeAux_19.Controls.Add(_lblAuxi_56)
        _fmeAux_19.ForeColor = System.Drawing.SystemColors.ControlText
        fmeAux.SetIndex(_fmeAux_19, CType(19, Short))
        _fmeAux_19.Location = New System.Drawing.Point(4, 139)
        _fmeAux_19.Name = "_fmeAux_19"
        _fmeAux_19.Padding = New System.Windows.Forms.Padding(0)
        _fmeAux_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        _fmeAux_19.Size = New System.Drawing.Size(827, 111)
        _fmeAux_19.TabIndex = 108
        _fmeAux_19.TabStop = False
        txtObsCons.AcceptsReturn = True
        txtObsCons.BackColor = System.Drawing.SystemColors.Window
        txtObsCons.Cursor = System.Windows.Forms.Cursors.IBeam
        txtObsCons.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtObsCons.ForeColor = System.Drawing.SystemColors.WindowText
        txtObsCons.Location = New System.Drawing.Point(76, 76)
        txtObsCons.MaxLength = 0
        txtObsCons.Multiline = True
        txtObsCons.Name = "txtObsCons"
        txtObsCons.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtObsCons.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        txtObsCons.Size = New System.Drawing.Size(743, 33)
        txtObsCons.TabIndex = 128
        txtEmail.AcceptsReturn = True
        txtEmail.BackColor = System.Drawing.SystemColors.Window
        txtEmail.Cursor = System.Windows.Forms.Cursors.IBeam
        txtEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtEmail.ForeColor = System.Drawing.SystemColors.WindowText
        txtEmail.Location = New System.Drawing.Point(76, 10)
        txtEmail.MaxLength = 40
        txtEmail.Name = "txtEmail"
        txtEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtEmail.Size = New System.Drawing.Size(457, 21)
        txtEmail.TabIndex = 110
        txtDddTel.AcceptsReturn = True
        txtDddTel.BackColor = System.Drawing.SystemColors.Window
        txtDddTel.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDddTel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtDddTel.ForeColor = System.Drawing.SystemColors.WindowText
        txtDddTel.Location = New System.Drawing.Point(684, 10)
        txtDddTel.MaxLength = 2
        txtDddTel.Name = "txtDddTel"
        txtDddTel.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDddTel.Size = New System.Drawing.Size(25, 21)
        txtDddTel.TabIndex = 117
        txtDddTel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtDddCel.AcceptsReturn = True
        txtDddCel.BackColor = System.Drawing.SystemColors.Window
        txtDddCel.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDddCel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtDddCel.ForeColor = System.Drawing.SystemColors.WindowText
        txtDddCel.Location = New System.Drawing.Point(684, 32)
        txtDddCel.MaxLength = 2
        txtDddCel.Name = "txtDddCel"
        txtDddCel.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDddCel.Size = New System.Drawing.Size(25, 21)
        txtDddCel.TabIndex = 121
        txtDddCel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtNomePai.AcceptsReturn = True
        txtNomePai.BackColor = System.Drawing.SystemColors.Window
        txtNomePai.Cursor = System.Windows.Forms.Cursors.IBeam
        txtNomePai.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtNomePai.ForeColor = System.Drawing.SystemColors.WindowText
        txtNomePai.Location = New System.Drawing.Point(76, 32)
        txtNomePai.MaxLength = 60
        txtNomePai.Name = "txtNomePai"
        txtNomePai.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtNomePai.Size = New System.Drawing.Size(457, 21)
        txtNomePai.TabIndex = 112
        txtNomeMae.AcceptsReturn = True
        txtNomeMae.BackColor = System.Drawing.SystemColors.Window
        txtNomeMae.Cursor = System.Windows.Forms.Cursors.IBeam
        txtNomeMae.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtNomeMae.ForeColor = System.Drawing.SystemColors.WindowText
        txtNomeMae.Location = New System.Drawing.Point(76, 54)
        txtNomeMae.MaxLength = 60
        txtNomeMae.Name = "txtNomeMae"
        txtNomeMae.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtNomeMae.Size = New System.Drawing.Size(457, 21)
        txtNomeMae.TabIndex = 114
        txtDddFax.AcceptsReturn = True
        txtDddFax.BackColor = System.Drawing.SystemColors.Window
        txtDddFax.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDddFax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtDddFax.ForeColor = System.Drawing.SystemColors.WindowText
        txtDddFax.Location = New System.Drawing.Point(684, 54)
        txtDddFax.MaxLength = 2
        txtDddFax.Name = "txtDddFax"
        txtDddFax.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDddFax.Size = New System.Drawing.Size(25, 21)
        txtDddFax.TabIndex = 125
        txtDddFax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtTel.AcceptsReturn = True
        txtTel.BackColor = System.Drawing.SystemColors.Window
        txtTel.Cursor = System.Windows.Forms.Cursors.IBeam
        txtTel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtTel.ForeColor = System.Drawing.SystemColors.WindowText
        txtTel.Location = New System.Drawing.Point(716, 10)
        txtTel.MaxLength = 9
        txtTel.Name = "txtTel"
        txtTel.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtTel.Size = New System.Drawing.Size(65, 21)
        txtTel.TabIndex = 118
        txtTel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtCel.AcceptsReturn = True
        txtCel.BackColor = System.Drawing.SystemColors.Window
        txtCel.Cursor = System.Windows.Forms.Cursors.IBeam
        txtCel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtCel.ForeColor = System.Drawing.SystemColors.WindowText
        txtCel.Location = New System.Drawing.Point(716, 32)
        txtCel.MaxLength = 9
        txtCel.Name = "txtCel"
        txtCel.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtCel.Size = New System.Drawing.Size(65, 21)
        txtCel.TabIndex = 122
        txtCel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtFax.AcceptsReturn = True
        txtFax.BackColor = System.Drawing.SystemColors.Window
        txtFax.Cursor = System.Windows.Forms.Cursors.IBeam
        txtFax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtFax.ForeColor = System.Drawing.SystemColors.WindowText
        txtFax.Location = New System.Drawing.Point(716, 54)
        txtFax.MaxLength = 9
        txtFax.Name = "txtFax"
        txtFax.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtFax.Size = New System.Drawing.Size(65, 21)
        txtFax.TabIndex = 126
        txtFax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        _lblAuxi_112.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_112.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_112.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_112.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_112, CType(112, Short))
        _lblAuxi_112.Location = New System.Drawing.Point(4, 78)
        _lblAuxi_112.Name = "_lblAuxi_112"
        _lblAuxi_112.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_112.Size = New System.Drawing.Size(69, 13)
        _lblAuxi_112.TabIndex = 127
        _lblAuxi_112.Text = "Observação:"
        _lblAuxi_49.AutoSize = True
        _lblAuxi_49.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_49.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_49.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_49.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_49, CType(49, Short))
        _lblAuxi_49.Location = New System.Drawing.Point(628, 13)
        _lblAuxi_49.Name = "_lblAuxi_49"
        _lblAuxi_49.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_49.Size = New System.Drawing.Size(35, 13)
        _lblAuxi_49.TabIndex = 115
        _lblAuxi_49.Text = "Fone:"
        _lblAuxi_51.AutoSize = True
        _lblAuxi_51.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_51.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_51.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_51.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_51, CType(51, Short))
        _lblAuxi_51.Location = New System.Drawing.Point(4, 13)
        _lblAuxi_51.Name = "_lblAuxi_51"
        _lblAuxi_51.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_51.Size = New System.Drawing.Size(39, 13)
        _lblAuxi_51.TabIndex = 109
        _lblAuxi_51.Text = "E-mail:"
        _lblAuxi_54.AutoSize = True
        _lblAuxi_54.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_54.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_54.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_54.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_54, CType(54, Short))
        _lblAuxi_54.Location = New System.Drawing.Point(4, 35)
        _lblAuxi_54.Name = "_lblAuxi_54"
        _lblAuxi_54.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_54.Size = New System.Drawing.Size(70, 13)
        _lblAuxi_54.TabIndex = 111
        _lblAuxi_54.Text = "Nome do Pai:"
        _lblAuxi_57.AutoSize = True
        _lblAuxi_57.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_57.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_57.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_57.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_57, CType(57, Short))
        _lblAuxi_57.Location = New System.Drawing.Point(4, 57)
        _lblAuxi_57.Name = "_lblAuxi_57"
        _lblAuxi_57.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_57.Size = New System.Drawing.Size(76, 13)
        _lblAuxi_57.TabIndex = 113
        _lblAuxi_57.Text = "Nome da Mãe:"
        _lblAuxi_50.AutoSize = True
        _lblAuxi_50.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_50.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_50.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_50.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_50, CType(50, Short))
        _lblAuxi_50.Location = New System.Drawing.Point(678, 13)
        _lblAuxi_50.Name = "_lblAuxi_50"
        _lblAuxi_50.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_50.Size = New System.Drawing.Size(42, 13)
        _lblAuxi_50.TabIndex = 116
        _lblAuxi_50.Text = "(         )"
        _lblAuxi_50.TextAlign = System.Drawing.ContentAlignment.TopCenter
        _lblAuxi_52.AutoSize = True
        _lblAuxi_52.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_52.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_52.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_52.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_52, CType(52, Short))
        _lblAuxi_52.Location = New System.Drawing.Point(628, 35)
        _lblAuxi_52.Name = "_lblAuxi_52"
        _lblAuxi_52.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_52.Size = New System.Drawing.Size(44, 13)
        _lblAuxi_52.TabIndex = 119
        _lblAuxi_52.Text = "Celular:"
        _lblAuxi_53.AutoSize = True
        _lblAuxi_53.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_53.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_53.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_53.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_53, CType(53, Short))
        _lblAuxi_53.Location = New System.Drawing.Point(678, 35)
        _lblAuxi_53.Name = "_lblAuxi_53"
        _lblAuxi_53.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_53.Size = New System.Drawing.Size(42, 13)
        _lblAuxi_53.TabIndex = 120
        _lblAuxi_53.Text = "(         )"
        _lblAuxi_53.TextAlign = System.Drawing.ContentAlignment.TopCenter
        _lblAuxi_55.AutoSize = True
        _lblAuxi_55.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_55.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_55.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_55.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_55, CType(55, Short))
        _lblAuxi_55.Location = New System.Drawing.Point(628, 57)
        _lblAuxi_55.Name = "_lblAuxi_55"
        _lblAuxi_55.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_55.Size = New System.Drawing.Size(29, 13)
        _lblAuxi_55.TabIndex = 123
        _lblAuxi_55.Text = "Fax:"
        _lblAuxi_56.AutoSize = True
        _lblAuxi_56.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_56.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_56.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_56.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_56, CType(56, Short))
        _lblAuxi_56.Location = New System.Drawing.Point(678, 57)
        _lblAuxi_56.Name = "_lblAuxi_56"
        _lblAuxi_56.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_56.Size = New System.Drawing.Size(42, 13)
        _lblAuxi_56.TabIndex = 124
        _lblAuxi_56.Text = "(         )"
        _lblAuxi_56.TextAlign = System.Drawing.ContentAlignment.TopCenter
        _fmeAux_15.BackColor = System.Drawing.SystemColors.Control
        _fmeAux_15.Controls.Add(txtCepC)
        _fmeAux_15.Controls.Add(txtUfC)
        _fmeAux_15.Controls.Add(txtLoteC)
        _fmeAux_15.Controls.Add(txtQuadraC)
        _fmeAux_15.Controls.Add(txtEndC)
        _fmeAux_15.Controls.Add(txtCidadeC)
        _fmeAux_15.Controls.Add(txtBairroC)
        _fmeAux_15.Controls.Add(txtNumeroC)
        _fmeAux_15.Controls.Add(txtDistritoC)
        _fmeAux_15.Controls.Add(cmdBuscaEndC)
        _fmeAux_15.Controls.Add(txtComplementoC)
        _fmeAux_15.Controls.Add(_lblAuxi_48)
        _fmeAux_15.Controls.Add(_lblAuxi_47)
        _fmeAux_15.Controls.Add(_lblAuxi_45)
        _fmeAux_15.Controls.Add(_lblAuxi_44)
        _fmeAux_15.Controls.Add(_lblAuxi_39)
        _fmeAux_15.Controls.Add(_lblAuxi_42)
        _fmeAux_15.Controls.Add(_lblAuxi_40)
        _fmeAux_15.Controls.Add(_lblAuxi_43)
        _fmeAux_15.Controls.Add(_lblAuxi_41)
        _fmeAux_15.Controls.Add(_lblAuxi_46)
        _fmeAux_15.ForeColor = System.Drawing.SystemColors.ControlText
        fmeAux.SetIndex(_fmeAux_15, CType(15, Short))
        _fmeAux_15.Location = New System.Drawing.Point(4, 61)
        _fmeAux_15.Name = "_fmeAux_15"
        _fmeAux_15.Padding = New System.Windows.Forms.Padding(0)
        _fmeAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        _fmeAux_15.Size = New System.Drawing.Size(827, 81)
        _fmeAux_15.TabIndex = 86
        _fmeAux_15.TabStop = False
        _fmeAux_15.Text = "Endereço"
        txtCepC.AcceptsReturn = True
        txtCepC.BackColor = System.Drawing.SystemColors.Control
        txtCepC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtCepC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtCepC.ForeColor = System.Drawing.SystemColors.WindowText
        txtCepC.Location = New System.Drawing.Point(749, 12)
        txtCepC.MaxLength = 0
        txtCepC.Name = "txtCepC"
        txtCepC.ReadOnly = True
        txtCepC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtCepC.Size = New System.Drawing.Size(73, 21)
        txtCepC.TabIndex = 99
        txtCepC.TabStop = False
        txtCepC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtUfC.AcceptsReturn = True
        txtUfC.BackColor = System.Drawing.SystemColors.Control
        txtUfC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtUfC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtUfC.ForeColor = System.Drawing.SystemColors.WindowText
        txtUfC.Location = New System.Drawing.Point(696, 12)
        txtUfC.MaxLength = 0
        txtUfC.Name = "txtUfC"
        txtUfC.ReadOnly = True
        txtUfC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtUfC.Size = New System.Drawing.Size(25, 21)
        txtUfC.TabIndex = 97
        txtUfC.TabStop = False
        txtUfC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtLoteC.AcceptsReturn = True
        txtLoteC.BackColor = System.Drawing.SystemColors.Window
        txtLoteC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtLoteC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtLoteC.ForeColor = System.Drawing.SystemColors.WindowText
        txtLoteC.Location = New System.Drawing.Point(565, 12)
        txtLoteC.MaxLength = 6
        txtLoteC.Name = "txtLoteC"
        txtLoteC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtLoteC.Size = New System.Drawing.Size(33, 21)
        txtLoteC.TabIndex = 93
        txtLoteC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtQuadraC.AcceptsReturn = True
        txtQuadraC.BackColor = System.Drawing.SystemColors.Window
        txtQuadraC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtQuadraC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtQuadraC.ForeColor = System.Drawing.SystemColors.WindowText
        txtQuadraC.Location = New System.Drawing.Point(643, 12)
        txtQuadraC.MaxLength = 6
        txtQuadraC.Name = "txtQuadraC"
        txtQuadraC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtQuadraC.Size = New System.Drawing.Size(33, 21)
        txtQuadraC.TabIndex = 95
        txtQuadraC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtEndC.AcceptsReturn = True
        txtEndC.BackColor = System.Drawing.SystemColors.Control
        txtEndC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtEndC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtEndC.ForeColor = System.Drawing.SystemColors.WindowText
        txtEndC.Location = New System.Drawing.Point(57, 12)
        txtEndC.MaxLength = 0
        txtEndC.Name = "txtEndC"
        txtEndC.ReadOnly = True
        txtEndC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtEndC.Size = New System.Drawing.Size(374, 21)
        txtEndC.TabIndex = 88
        txtEndC.TabStop = False
        txtCidadeC.AcceptsReturn = True
        txtCidadeC.BackColor = System.Drawing.SystemColors.Control
        txtCidadeC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtCidadeC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtCidadeC.ForeColor = System.Drawing.SystemColors.WindowText
        txtCidadeC.Location = New System.Drawing.Point(57, 34)
        txtCidadeC.MaxLength = 0
        txtCidadeC.Name = "txtCidadeC"
        txtCidadeC.ReadOnly = True
        txtCidadeC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtCidadeC.Size = New System.Drawing.Size(402, 21)
        txtCidadeC.TabIndex = 101
        txtCidadeC.TabStop = False
        txtBairroC.AcceptsReturn = True
        txtBairroC.BackColor = System.Drawing.SystemColors.Control
        txtBairroC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtBairroC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtBairroC.ForeColor = System.Drawing.SystemColors.WindowText
        txtBairroC.Location = New System.Drawing.Point(57, 56)
        txtBairroC.MaxLength = 0
        txtBairroC.Name = "txtBairroC"
        txtBairroC.ReadOnly = True
        txtBairroC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtBairroC.Size = New System.Drawing.Size(402, 21)
        txtBairroC.TabIndex = 105
        txtBairroC.TabStop = False
        txtNumeroC.AcceptsReturn = True
        txtNumeroC.BackColor = System.Drawing.SystemColors.Window
        txtNumeroC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtNumeroC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtNumeroC.ForeColor = System.Drawing.SystemColors.WindowText
        txtNumeroC.Location = New System.Drawing.Point(503, 12)
        txtNumeroC.MaxLength = 10
        txtNumeroC.Name = "txtNumeroC"
        txtNumeroC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtNumeroC.Size = New System.Drawing.Size(33, 21)
        txtNumeroC.TabIndex = 91
        txtNumeroC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtDistritoC.AcceptsReturn = True
        txtDistritoC.BackColor = System.Drawing.SystemColors.Control
        txtDistritoC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDistritoC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtDistritoC.ForeColor = System.Drawing.SystemColors.WindowText
        txtDistritoC.Location = New System.Drawing.Point(503, 34)
        txtDistritoC.MaxLength = 0
        txtDistritoC.Name = "txtDistritoC"
        txtDistritoC.ReadOnly = True
        txtDistritoC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDistritoC.Size = New System.Drawing.Size(319, 21)
        txtDistritoC.TabIndex = 103
        txtDistritoC.TabStop = False
        txtComplementoC.AcceptsReturn = True
        txtComplementoC.BackColor = System.Drawing.SystemColors.Window
        txtComplementoC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtComplementoC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtComplementoC.ForeColor = System.Drawing.SystemColors.WindowText
        txtComplementoC.Location = New System.Drawing.Point(503, 56)
        txtComplementoC.MaxLength = 100
        txtComplementoC.Name = "txtComplementoC"
        txtComplementoC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtComplementoC.Size = New System.Drawing.Size(319, 21)
        txtComplementoC.TabIndex = 107
        _lblAuxi_48.AutoSize = True
        _lblAuxi_48.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_48.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_48.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_48.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_48, CType(48, Short))
        _lblAuxi_48.Location = New System.Drawing.Point(725, 16)
        _lblAuxi_48.Name = "_lblAuxi_48"
        _lblAuxi_48.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_48.Size = New System.Drawing.Size(30, 13)
        _lblAuxi_48.TabIndex = 98
        _lblAuxi_48.Text = "CEP:"
        _lblAuxi_47.AutoSize = True
        _lblAuxi_47.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_47.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_47.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_47.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_47, CType(47, Short))
        _lblAuxi_47.Location = New System.Drawing.Point(678, 16)
        _lblAuxi_47.Name = "_lblAuxi_47"
        _lblAuxi_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_47.Size = New System.Drawing.Size(24, 13)
        _lblAuxi_47.TabIndex = 96
        _lblAuxi_47.Text = "UF:"
        _lblAuxi_45.AutoSize = True
        _lblAuxi_45.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_45.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_45.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_45.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_45, CType(45, Short))
        _lblAuxi_45.Location = New System.Drawing.Point(602, 16)
        _lblAuxi_45.Name = "_lblAuxi_45"
        _lblAuxi_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_45.Size = New System.Drawing.Size(47, 13)
        _lblAuxi_45.TabIndex = 94
        _lblAuxi_45.Text = "Quadra:"
        _lblAuxi_44.AutoSize = True
        _lblAuxi_44.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_44.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_44.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_44.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_44, CType(44, Short))
        _lblAuxi_44.Location = New System.Drawing.Point(539, 16)
        _lblAuxi_44.Name = "_lblAuxi_44"
        _lblAuxi_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_44.Size = New System.Drawing.Size(32, 13)
        _lblAuxi_44.TabIndex = 92
        _lblAuxi_44.Text = "Lote:"
        _lblAuxi_39.AutoSize = True
        _lblAuxi_39.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_39.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_39.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_39.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_39, CType(39, Short))
        _lblAuxi_39.Location = New System.Drawing.Point(4, 16)
        _lblAuxi_39.Name = "_lblAuxi_39"
        _lblAuxi_39.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_39.Size = New System.Drawing.Size(30, 13)
        _lblAuxi_39.TabIndex = 87
        _lblAuxi_39.Text = "Rua:"
        _lblAuxi_42.AutoSize = True
        _lblAuxi_42.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_42.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_42.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_42.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_42, CType(42, Short))
        _lblAuxi_42.Location = New System.Drawing.Point(4, 38)
        _lblAuxi_42.Name = "_lblAuxi_42"
        _lblAuxi_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_42.Size = New System.Drawing.Size(54, 13)
        _lblAuxi_42.TabIndex = 100
        _lblAuxi_42.Text = "Município:"
        _lblAuxi_40.AutoSize = True
        _lblAuxi_40.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_40.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_40.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_40.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_40, CType(40, Short))
        _lblAuxi_40.Location = New System.Drawing.Point(4, 60)
        _lblAuxi_40.Name = "_lblAuxi_40"
        _lblAuxi_40.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_40.Size = New System.Drawing.Size(39, 13)
        _lblAuxi_40.TabIndex = 104
        _lblAuxi_40.Text = "Bairro:"
        _lblAuxi_43.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_43.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_43.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_43.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_43, CType(43, Short))
        _lblAuxi_43.Location = New System.Drawing.Point(463, 16)
        _lblAuxi_43.Name = "_lblAuxi_43"
        _lblAuxi_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_43.Size = New System.Drawing.Size(15, 13)
        _lblAuxi_43.TabIndex = 90
        _lblAuxi_43.Text = "Nº:"
        _lblAuxi_41.AutoSize = True
        _lblAuxi_41.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_41.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_41.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_41.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_41, CType(41, Short))
        _lblAuxi_41.Location = New System.Drawing.Point(463, 38)
        _lblAuxi_41.Name = "_lblAuxi_41"
        _lblAuxi_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_41.Size = New System.Drawing.Size(45, 13)
        _lblAuxi_41.TabIndex = 102
        _lblAuxi_41.Text = "Distrito:"
        _lblAuxi_46.AutoSize = True
        _lblAuxi_46.BackColor = System.Drawing.SystemColors.Control
        _lblAuxi_46.Cursor = System.Windows.Forms.Cursors.Default
        _lblAuxi_46.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _lblAuxi_46.ForeColor = System.Drawing.SystemColors.ControlText
        lblAuxi.SetIndex(_lblAuxi_46, CType(46, Short))
        _lblAuxi_46.Location = New System.Drawing.Point(463, 60)
        _lblAuxi_46.Name = "_lblAuxi_46"
        _lblAuxi_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAuxi_46.Size = New System.Drawing.Size(44, 13)
        _lblAuxi_46.TabIndex = 106
        _lblAuxi_46.Text = "Compl.:"
        _fmeAux_14.BackColor = System.Drawing.SystemColors.Control
        _fmeAux_14.Controls.Add(txtNomeC)
        _fmeAux_14.Controls.Add(txtConsId)
        _fmeAux_14.Controls.Add(txtCpfCnpjC)
        _fmeAux_14.Controls.Add(txtRgC)
        _fmeAux_14.Controls.Add(txtInscC)
        _fmeAux_14.Controls.Add(_lblAuxi_34)
        _fmeAux_14.Controls.Add(_lblAuxi_35)
        _fmeAux_14.Controls.Add(_lblAuxi_38)
        _fmeAux_14.Controls.Add(_lblAuxi_36)
        _fmeAux_14.Controls.Add(_lblAuxi_37)
        _fmeAux_14.ForeColor = System.Drawing.SystemColors.ControlText
        fmeAux.SetIndex(_fmeAux_14, CType(14, Short))
        _fmeAux_14.Location = New System.Drawing.Point(4, 3)
        _fmeAux_14.Name = "_fmeAux_14"
        _fmeAux_14.Padding = New System.Windows.Forms.Padding(0)
        _fmeAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        _fmeAux_14.Size = New System.Drawing.Size(827, 62)
        _fmeAux_14.TabIndex = 75
        _fmeAux_14.TabStop = False
        _fmeAux_14.Text = "Dados"
        txtNomeC.AcceptsReturn = True
        txtNomeC.BackColor = System.Drawing.SystemColors.Window
        txtNomeC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtNomeC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtNomeC.ForeColor = System.Drawing.SystemColors.WindowText
        txtNomeC.Location = New System.Drawing.Point(57, 37)
        txtNomeC.MaxLength = 85
        txtNomeC.Name = "txtNomeC"
        txtNomeC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtNomeC.Size = New System.Drawing.Size(765, 21)
        txtNomeC.TabIndex = 85
        txtConsId.AcceptsReturn = True
        txtConsId.BackColor = System.Drawing.SystemColors.Control
        txtConsId.Cursor = System.Windows.Forms.Cursors.IBeam
        txtConsId.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtConsId.ForeColor = System.Drawing.SystemColors.WindowText
        txtConsId.Location = New System.Drawing.Point(57, 13)
        txtConsId.MaxLength = 0
        txtConsId.Name = "txtConsId"
        txtConsId.ReadOnly = True
        txtConsId.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtConsId.Size = New System.Drawing.Size(73, 21)
        txtConsId.TabIndex = 77
        txtConsId.TabStop = False
        txtConsId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtCpfCnpjC.AcceptsReturn = True
        txtCpfCnpjC.BackColor = System.Drawing.SystemColors.Window
        txtCpfCnpjC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtCpfCnpjC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtCpfCnpjC.ForeColor = System.Drawing.SystemColors.WindowText
        txtCpfCnpjC.Location = New System.Drawing.Point(316, 13)
        txtCpfCnpjC.MaxLength = 18
        txtCpfCnpjC.Name = "txtCpfCnpjC"
        txtCpfCnpjC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtCpfCnpjC.Size = New System.Drawing.Size(129, 21)
        txtCpfCnpjC.TabIndex = 79
        txtCpfCnpjC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtRgC.AcceptsReturn = True
        txtRgC.BackColor = System.Drawing.SystemColors.Window
        txtRgC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtRgC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtRgC.ForeColor = System.Drawing.SystemColors.WindowText
        txtRgC.Location = New System.Drawing.Point(601, 13)
        txtRgC.MaxLength = 25
        txtRgC.Name = "txtRgC"
        txtRgC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtRgC.Size = New System.Drawing.Size(113, 21)
        txtRgC.TabIndex = 83
        txtRgC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtInscC.AcceptsReturn = True
        txtInscC.BackColor = System.Drawing.SystemColors.Window
        txtInscC.Cursor = System.Windows.Forms.Cursors.IBeam
    End Sub
#End Region 
End Class
