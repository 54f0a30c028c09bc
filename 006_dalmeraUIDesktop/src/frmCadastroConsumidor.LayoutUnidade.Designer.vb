Partial Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        'Esta chamada é exigida pelo Windows Form Designer.
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroConsumidor))
        _lblAux_33.Size = New System.Drawing.Size(37, 17)
        _lblAux_33.TabIndex = 78
        _lblAux_33.Text = "Mãe:"
        _lblAux_32.AutoSize = True
        _lblAux_32.BackColor = System.Drawing.SystemColors.Control
        _lblAux_32.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_32, CType(32, Short))
        _lblAux_32.Location = New System.Drawing.Point(122, 102)
        _lblAux_32.Name = "_lblAux_32"
        _lblAux_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_32.Size = New System.Drawing.Size(30, 17)
        _lblAux_32.TabIndex = 76
        _lblAux_32.Text = "Pai:"
        _lblAux_28.AutoSize = True
        _lblAux_28.BackColor = System.Drawing.SystemColors.Control
        _lblAux_28.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_28, CType(28, Short))
        _lblAux_28.Location = New System.Drawing.Point(605, 53)
        _lblAux_28.Name = "_lblAux_28"
        _lblAux_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_28.Size = New System.Drawing.Size(53, 17)
        _lblAux_28.TabIndex = 71
        _lblAux_28.Text = "T.Eleit.:"
        _fmeAuxConsumidor_0.BackColor = System.Drawing.SystemColors.Control
        _fmeAuxConsumidor_0.Controls.Add(txtObsCons)
        _fmeAuxConsumidor_0.Controls.Add(txtTelefoneC)
        _fmeAuxConsumidor_0.Controls.Add(txtDDDTelC)
        _fmeAuxConsumidor_0.Controls.Add(txtDDDFaxC)
        _fmeAuxConsumidor_0.Controls.Add(txtFaxC)
        _fmeAuxConsumidor_0.Controls.Add(txtNumeroC)
        _fmeAuxConsumidor_0.Controls.Add(cmdBuscaEndCons)
        _fmeAuxConsumidor_0.Controls.Add(txtDistritoC)
        _fmeAuxConsumidor_0.Controls.Add(txtCidadeC)
        _fmeAuxConsumidor_0.Controls.Add(txtLoteC)
        _fmeAuxConsumidor_0.Controls.Add(txtQuadraC)
        _fmeAuxConsumidor_0.Controls.Add(txtEndC)
        _fmeAuxConsumidor_0.Controls.Add(txtEmailC)
        _fmeAuxConsumidor_0.Controls.Add(txtBairroC)
        _fmeAuxConsumidor_0.Controls.Add(txtUfC)
        _fmeAuxConsumidor_0.Controls.Add(txtCepC)
        _fmeAuxConsumidor_0.Controls.Add(txtComplementC)
        _fmeAuxConsumidor_0.Controls.Add(txtCelC)
        _fmeAuxConsumidor_0.Controls.Add(txtDDDCelC)
        _fmeAuxConsumidor_0.Controls.Add(txtTelContatoC)
        _fmeAuxConsumidor_0.Controls.Add(txtDDDTelContatoC)
        _fmeAuxConsumidor_0.Controls.Add(txtNomeContatoC)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_24)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_6)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_10)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_7)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_9)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_13)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_11)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_12)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_8)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_15)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_17)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_14)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_5)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_4)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_25)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_21)
        _fmeAuxConsumidor_0.Controls.Add(_lblAux_20)
        _fmeAuxConsumidor_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAuxConsumidor.SetIndex(_fmeAuxConsumidor_0, CType(0, Short))
        _fmeAuxConsumidor_0.Location = New System.Drawing.Point(8, 1)
        _fmeAuxConsumidor_0.Name = "_fmeAuxConsumidor_0"
        _fmeAuxConsumidor_0.Padding = New System.Windows.Forms.Padding(0)
        _fmeAuxConsumidor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _fmeAuxConsumidor_0.Size = New System.Drawing.Size(853, 288)
        _fmeAuxConsumidor_0.TabIndex = 14
        _fmeAuxConsumidor_0.TabStop = False
        '
        'txtObsCons
        '
        txtObsCons.AcceptsReturn = True
        txtObsCons.BackColor = System.Drawing.SystemColors.Window
        txtObsCons.Cursor = System.Windows.Forms.Cursors.IBeam
        txtObsCons.ForeColor = System.Drawing.SystemColors.WindowText
        txtObsCons.Location = New System.Drawing.Point(68, 169)
        txtObsCons.MaxLength = 0
        txtObsCons.Multiline = True
        txtObsCons.Name = "txtObsCons"
        txtObsCons.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtObsCons.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        txtObsCons.Size = New System.Drawing.Size(760, 111)
        txtObsCons.TabIndex = 57
        '
        'txtTelefoneC
        '
        txtTelefoneC.AcceptsReturn = True
        txtTelefoneC.BackColor = System.Drawing.SystemColors.Window
        txtTelefoneC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtTelefoneC.ForeColor = System.Drawing.SystemColors.WindowText
        txtTelefoneC.Location = New System.Drawing.Point(763, 70)
        txtTelefoneC.MaxLength = 9
        txtTelefoneC.Name = "txtTelefoneC"
        txtTelefoneC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtTelefoneC.Size = New System.Drawing.Size(65, 24)
        txtTelefoneC.TabIndex = 41
        txtTelefoneC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDDDTelC
        '
        txtDDDTelC.AcceptsReturn = True
        txtDDDTelC.BackColor = System.Drawing.SystemColors.Window
        txtDDDTelC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDDDTelC.ForeColor = System.Drawing.SystemColors.WindowText
        txtDDDTelC.Location = New System.Drawing.Point(725, 70)
        txtDDDTelC.MaxLength = 2
        txtDDDTelC.Name = "txtDDDTelC"
        txtDDDTelC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDDDTelC.Size = New System.Drawing.Size(25, 24)
        txtDDDTelC.TabIndex = 40
        txtDDDTelC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDDDFaxC
        '
        txtDDDFaxC.AcceptsReturn = True
        txtDDDFaxC.BackColor = System.Drawing.SystemColors.Window
        txtDDDFaxC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDDDFaxC.ForeColor = System.Drawing.SystemColors.WindowText
        txtDDDFaxC.Location = New System.Drawing.Point(725, 95)
        txtDDDFaxC.MaxLength = 2
        txtDDDFaxC.Name = "txtDDDFaxC"
        txtDDDFaxC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDDDFaxC.Size = New System.Drawing.Size(25, 24)
        txtDDDFaxC.TabIndex = 44
        txtDDDFaxC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFaxC
        '
        txtFaxC.AcceptsReturn = True
        txtFaxC.BackColor = System.Drawing.SystemColors.Window
        txtFaxC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtFaxC.ForeColor = System.Drawing.SystemColors.WindowText
        txtFaxC.Location = New System.Drawing.Point(763, 95)
        txtFaxC.MaxLength = 9
        txtFaxC.Name = "txtFaxC"
        txtFaxC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtFaxC.Size = New System.Drawing.Size(65, 24)
        txtFaxC.TabIndex = 45
        txtFaxC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNumeroC
        '
        txtNumeroC.AcceptsReturn = True
        txtNumeroC.BackColor = System.Drawing.SystemColors.Window
        txtNumeroC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtNumeroC.ForeColor = System.Drawing.SystemColors.WindowText
        txtNumeroC.Location = New System.Drawing.Point(725, 20)
        txtNumeroC.MaxLength = 10
        txtNumeroC.Name = "txtNumeroC"
        txtNumeroC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtNumeroC.Size = New System.Drawing.Size(103, 24)
        txtNumeroC.TabIndex = 19
        txtNumeroC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdBuscaEndCons
        '
        cmdBuscaEndCons.BackColor = System.Drawing.SystemColors.Control
        cmdBuscaEndCons.Cursor = System.Windows.Forms.Cursors.Default
        cmdBuscaEndCons.ForeColor = System.Drawing.SystemColors.ControlText
        cmdBuscaEndCons.Image = CType(resources.GetObject("cmdBuscaEndCons.Image"), System.Drawing.Image)
        cmdBuscaEndCons.Location = New System.Drawing.Point(616, 18)
        cmdBuscaEndCons.Name = "cmdBuscaEndCons"
        cmdBuscaEndCons.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdBuscaEndCons.Size = New System.Drawing.Size(29, 26)
        cmdBuscaEndCons.TabIndex = 17
        cmdBuscaEndCons.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        cmdBuscaEndCons.UseVisualStyleBackColor = False
        '
        'txtDistritoC
        '
        txtDistritoC.AcceptsReturn = True
        txtDistritoC.BackColor = System.Drawing.SystemColors.Window
        txtDistritoC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDistritoC.ForeColor = System.Drawing.SystemColors.WindowText
        txtDistritoC.Location = New System.Drawing.Point(358, 95)
        txtDistritoC.MaxLength = 60
        txtDistritoC.Name = "txtDistritoC"
        txtDistritoC.ReadOnly = True
        txtDistritoC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDistritoC.Size = New System.Drawing.Size(287, 24)
        txtDistritoC.TabIndex = 35
        txtDistritoC.TabStop = False
        '
        'txtCidadeC
        '
        txtCidadeC.AcceptsReturn = True
        txtCidadeC.BackColor = System.Drawing.SystemColors.Window
        txtCidadeC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtCidadeC.ForeColor = System.Drawing.SystemColors.WindowText
        txtCidadeC.Location = New System.Drawing.Point(358, 70)
        txtCidadeC.MaxLength = 60
        txtCidadeC.Name = "txtCidadeC"
        txtCidadeC.ReadOnly = True
        txtCidadeC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtCidadeC.Size = New System.Drawing.Size(287, 24)
        txtCidadeC.TabIndex = 29
        txtCidadeC.TabStop = False
        '
        'txtLoteC
        '
        txtLoteC.AcceptsReturn = True
        txtLoteC.BackColor = System.Drawing.SystemColors.Window
        txtLoteC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtLoteC.ForeColor = System.Drawing.SystemColors.WindowText
        txtLoteC.Location = New System.Drawing.Point(409, 45)
        txtLoteC.MaxLength = 6
        txtLoteC.Name = "txtLoteC"
        txtLoteC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtLoteC.Size = New System.Drawing.Size(89, 24)
        txtLoteC.TabIndex = 23
        txtLoteC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQuadraC
        '
        txtQuadraC.AcceptsReturn = True
        txtQuadraC.BackColor = System.Drawing.SystemColors.Window
        txtQuadraC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtQuadraC.ForeColor = System.Drawing.SystemColors.WindowText
        txtQuadraC.Location = New System.Drawing.Point(554, 45)
        txtQuadraC.MaxLength = 6
        txtQuadraC.Name = "txtQuadraC"
        txtQuadraC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtQuadraC.Size = New System.Drawing.Size(91, 24)
        txtQuadraC.TabIndex = 25
        txtQuadraC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEndC
        '
        txtEndC.AcceptsReturn = True
        txtEndC.BackColor = System.Drawing.SystemColors.Window
        txtEndC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtEndC.ForeColor = System.Drawing.SystemColors.WindowText
        txtEndC.Location = New System.Drawing.Point(68, 20)
        txtEndC.MaxLength = 60
        txtEndC.Name = "txtEndC"
        txtEndC.ReadOnly = True
        txtEndC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtEndC.Size = New System.Drawing.Size(545, 24)
        txtEndC.TabIndex = 16
        txtEndC.TabStop = False
        '
        'txtEmailC
        '
        txtEmailC.AcceptsReturn = True
        txtEmailC.BackColor = System.Drawing.SystemColors.Window
        txtEmailC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtEmailC.ForeColor = System.Drawing.SystemColors.WindowText
        txtEmailC.Location = New System.Drawing.Point(68, 120)
        txtEmailC.MaxLength = 150
        txtEmailC.Name = "txtEmailC"
        txtEmailC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtEmailC.Size = New System.Drawing.Size(577, 24)
        txtEmailC.TabIndex = 37
        '
        'txtBairroC
        '
        txtBairroC.AcceptsReturn = True
        txtBairroC.BackColor = System.Drawing.SystemColors.Window
        txtBairroC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtBairroC.ForeColor = System.Drawing.SystemColors.WindowText
        txtBairroC.Location = New System.Drawing.Point(68, 70)
        txtBairroC.MaxLength = 60
        txtBairroC.Name = "txtBairroC"
        txtBairroC.ReadOnly = True
        txtBairroC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtBairroC.Size = New System.Drawing.Size(241, 24)
        txtBairroC.TabIndex = 27
        txtBairroC.TabStop = False
        '
        'txtUfC
        '
        txtUfC.AcceptsReturn = True
        txtUfC.BackColor = System.Drawing.SystemColors.Window
        txtUfC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtUfC.ForeColor = System.Drawing.SystemColors.WindowText
        txtUfC.Location = New System.Drawing.Point(220, 95)
        txtUfC.MaxLength = 2
        txtUfC.Name = "txtUfC"
        txtUfC.ReadOnly = True
        txtUfC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtUfC.Size = New System.Drawing.Size(33, 24)
        txtUfC.TabIndex = 33
        txtUfC.TabStop = False
        txtUfC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCepC
        '
        txtCepC.AcceptsReturn = True
        txtCepC.BackColor = System.Drawing.SystemColors.Window
        txtCepC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtCepC.ForeColor = System.Drawing.SystemColors.WindowText
        txtCepC.Location = New System.Drawing.Point(68, 95)
        txtCepC.MaxLength = 10
        txtCepC.Name = "txtCepC"
        txtCepC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtCepC.Size = New System.Drawing.Size(81, 24)
        txtCepC.TabIndex = 31
        txtCepC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtComplementC
        '
        txtComplementC.AcceptsReturn = True
        txtComplementC.BackColor = System.Drawing.SystemColors.Window
        txtComplementC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtComplementC.ForeColor = System.Drawing.SystemColors.WindowText
        txtComplementC.Location = New System.Drawing.Point(68, 45)
        txtComplementC.MaxLength = 100
        txtComplementC.Name = "txtComplementC"
        txtComplementC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtComplementC.Size = New System.Drawing.Size(285, 24)
        txtComplementC.TabIndex = 21
        '
        'txtCelC
        '
        txtCelC.AcceptsReturn = True
        txtCelC.BackColor = System.Drawing.SystemColors.Window
        txtCelC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtCelC.ForeColor = System.Drawing.SystemColors.WindowText
        txtCelC.Location = New System.Drawing.Point(763, 120)
        txtCelC.MaxLength = 9
        txtCelC.Name = "txtCelC"
        txtCelC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtCelC.Size = New System.Drawing.Size(65, 24)
        txtCelC.TabIndex = 49
        txtCelC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDDDCelC
        '
        txtDDDCelC.AcceptsReturn = True
        txtDDDCelC.BackColor = System.Drawing.SystemColors.Window
        txtDDDCelC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDDDCelC.ForeColor = System.Drawing.SystemColors.WindowText
        txtDDDCelC.Location = New System.Drawing.Point(725, 120)
        txtDDDCelC.MaxLength = 2
        txtDDDCelC.Name = "txtDDDCelC"
        txtDDDCelC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDDDCelC.Size = New System.Drawing.Size(25, 24)
        txtDDDCelC.TabIndex = 48
        txtDDDCelC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTelContatoC
        '
        txtTelContatoC.AcceptsReturn = True
        txtTelContatoC.BackColor = System.Drawing.SystemColors.Window
        txtTelContatoC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtTelContatoC.ForeColor = System.Drawing.SystemColors.WindowText
        txtTelContatoC.Location = New System.Drawing.Point(763, 145)
        txtTelContatoC.MaxLength = 9
        txtTelContatoC.Name = "txtTelContatoC"
        txtTelContatoC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtTelContatoC.Size = New System.Drawing.Size(65, 24)
        txtTelContatoC.TabIndex = 55
        txtTelContatoC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDDDTelContatoC
        '
        txtDDDTelContatoC.AcceptsReturn = True
        txtDDDTelContatoC.BackColor = System.Drawing.SystemColors.Window
        txtDDDTelContatoC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDDDTelContatoC.ForeColor = System.Drawing.SystemColors.WindowText
        txtDDDTelContatoC.Location = New System.Drawing.Point(725, 145)
        txtDDDTelContatoC.MaxLength = 2
        txtDDDTelContatoC.Name = "txtDDDTelContatoC"
        txtDDDTelContatoC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDDDTelContatoC.Size = New System.Drawing.Size(25, 24)
        txtDDDTelContatoC.TabIndex = 54
        txtDDDTelContatoC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNomeContatoC
        '
        txtNomeContatoC.AcceptsReturn = True
        txtNomeContatoC.BackColor = System.Drawing.SystemColors.Window
        txtNomeContatoC.Cursor = System.Windows.Forms.Cursors.IBeam
        txtNomeContatoC.ForeColor = System.Drawing.SystemColors.WindowText
        txtNomeContatoC.Location = New System.Drawing.Point(68, 145)
        txtNomeContatoC.MaxLength = 40
        txtNomeContatoC.Name = "txtNomeContatoC"
        txtNomeContatoC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtNomeContatoC.Size = New System.Drawing.Size(577, 24)
        txtNomeContatoC.TabIndex = 51
        '
        '_lblAux_24
        '
        _lblAux_24.BackColor = System.Drawing.SystemColors.Control
        _lblAux_24.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_24, CType(24, Short))
        _lblAux_24.Location = New System.Drawing.Point(5, 202)
        _lblAux_24.Name = "_lblAux_24"
        _lblAux_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_24.Size = New System.Drawing.Size(47, 14)
        _lblAux_24.TabIndex = 56
        _lblAux_24.Text = "Obs.:"
        '
        '_lblAux_6
        '
        _lblAux_6.BackColor = System.Drawing.Color.Transparent
        _lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_6, CType(6, Short))
        _lblAux_6.Location = New System.Drawing.Point(5, 49)
        _lblAux_6.Name = "_lblAux_6"
        _lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_6.Size = New System.Drawing.Size(48, 13)
        _lblAux_6.TabIndex = 20
        _lblAux_6.Text = "Compl.:"
        '
        '_lblAux_10
        '
        _lblAux_10.BackColor = System.Drawing.Color.Transparent
        _lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_10, CType(10, Short))
        _lblAux_10.Location = New System.Drawing.Point(504, 49)
        _lblAux_10.Name = "_lblAux_10"
        _lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_10.Size = New System.Drawing.Size(58, 13)
        _lblAux_10.TabIndex = 24
        _lblAux_10.Text = "Quadra:"
        '
        '_lblAux_7
        '
        _lblAux_7.BackColor = System.Drawing.Color.Transparent
        _lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_7, CType(7, Short))
        _lblAux_7.Location = New System.Drawing.Point(360, 49)
        _lblAux_7.Name = "_lblAux_7"
        _lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_7.Size = New System.Drawing.Size(43, 13)
        _lblAux_7.TabIndex = 22
        _lblAux_7.Text = "Lote:"
        '
        '_lblAux_9
        '
        _lblAux_9.BackColor = System.Drawing.Color.Transparent
        _lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_9, CType(9, Short))
        _lblAux_9.Location = New System.Drawing.Point(314, 74)
        _lblAux_9.Name = "_lblAux_9"
        _lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_9.Size = New System.Drawing.Size(44, 13)
        _lblAux_9.TabIndex = 28
        _lblAux_9.Text = "Cidade:"
        '
        '_lblAux_13
        '
        _lblAux_13.BackColor = System.Drawing.Color.Transparent
        _lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_13, CType(13, Short))
        _lblAux_13.Location = New System.Drawing.Point(303, 99)
        _lblAux_13.Name = "_lblAux_13"
        _lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_13.Size = New System.Drawing.Size(55, 13)
        _lblAux_13.TabIndex = 34
        _lblAux_13.Text = "Distrito:"
        '
        '_lblAux_11
        '
        _lblAux_11.BackColor = System.Drawing.Color.Transparent
        _lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_11, CType(11, Short))
        _lblAux_11.Location = New System.Drawing.Point(5, 99)
        _lblAux_11.Name = "_lblAux_11"
        _lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_11.Size = New System.Drawing.Size(48, 13)
        _lblAux_11.TabIndex = 30
        _lblAux_11.Text = "C.E.P.:"
        '
        '_lblAux_12
        '
        _lblAux_12.BackColor = System.Drawing.Color.Transparent
        _lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_12, CType(12, Short))
        _lblAux_12.Location = New System.Drawing.Point(184, 99)
        _lblAux_12.Name = "_lblAux_12"
        _lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_12.Size = New System.Drawing.Size(34, 13)
        _lblAux_12.TabIndex = 32
        _lblAux_12.Text = "U.F.:"
        '
        '_lblAux_8
        '
        _lblAux_8.BackColor = System.Drawing.Color.Transparent
        _lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_8, CType(8, Short))
        _lblAux_8.Location = New System.Drawing.Point(5, 74)
        _lblAux_8.Name = "_lblAux_8"
        _lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_8.Size = New System.Drawing.Size(48, 13)
        _lblAux_8.TabIndex = 26
        _lblAux_8.Text = "Bairro:"
        '
        '_lblAux_15
        '
        _lblAux_15.BackColor = System.Drawing.Color.Transparent
        _lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_15, CType(15, Short))
        _lblAux_15.Location = New System.Drawing.Point(661, 74)
        _lblAux_15.Name = "_lblAux_15"
        _lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_15.Size = New System.Drawing.Size(59, 13)
        _lblAux_15.TabIndex = 38
        _lblAux_15.Text = "Telefone:"
        '
        '_lblAux_17
        '
        _lblAux_17.BackColor = System.Drawing.Color.Transparent
        _lblAux_17.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_17, CType(17, Short))
        _lblAux_17.Location = New System.Drawing.Point(661, 99)
        _lblAux_17.Name = "_lblAux_17"
        _lblAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_17.Size = New System.Drawing.Size(29, 13)
        _lblAux_17.TabIndex = 42
        _lblAux_17.Text = "Fax:"
        '
        '_lblAux_14
        '
        _lblAux_14.AutoSize = True
        _lblAux_14.BackColor = System.Drawing.Color.Transparent
        _lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_14, CType(14, Short))
        _lblAux_14.Location = New System.Drawing.Point(5, 124)
        _lblAux_14.Name = "_lblAux_14"
        _lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_14.Size = New System.Drawing.Size(49, 17)
        _lblAux_14.TabIndex = 36
        _lblAux_14.Text = "E-mail:"
        '
        '_lblAux_5
        '
        _lblAux_5.BackColor = System.Drawing.Color.Transparent
        _lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_5, CType(5, Short))
        _lblAux_5.Location = New System.Drawing.Point(669, 24)
        _lblAux_5.Name = "_lblAux_5"
        _lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_5.Size = New System.Drawing.Size(48, 13)
        _lblAux_5.TabIndex = 18
        _lblAux_5.Text = "Número:"
        '
        '_lblAux_4
        '
        _lblAux_4.BackColor = System.Drawing.Color.Transparent
        _lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_4, CType(4, Short))
        _lblAux_4.Location = New System.Drawing.Point(5, 24)
        _lblAux_4.Name = "_lblAux_4"
        _lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_4.Size = New System.Drawing.Size(58, 13)
        _lblAux_4.TabIndex = 15
        _lblAux_4.Text = "Endereço:"
        '
        '_lblAux_25
        '
        _lblAux_25.AutoSize = True
        _lblAux_25.BackColor = System.Drawing.SystemColors.Control
        _lblAux_25.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_25, CType(25, Short))
        _lblAux_25.Location = New System.Drawing.Point(661, 123)
        _lblAux_25.Name = "_lblAux_25"
        _lblAux_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_25.Size = New System.Drawing.Size(53, 17)
        _lblAux_25.TabIndex = 46
        _lblAux_25.Text = "Celular:"
        '
        '_lblAux_21
        '
        _lblAux_21.AutoSize = True
        _lblAux_21.BackColor = System.Drawing.SystemColors.Control
        _lblAux_21.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_21, CType(21, Short))
        _lblAux_21.Location = New System.Drawing.Point(661, 145)
        _lblAux_21.Name = "_lblAux_21"
        _lblAux_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_21.Size = New System.Drawing.Size(68, 17)
        _lblAux_21.TabIndex = 52
        _lblAux_21.Text = "Tel.Cont.:"
        '
        '_lblAux_20
        '
        _lblAux_20.AutoSize = True
        _lblAux_20.BackColor = System.Drawing.SystemColors.Control
        _lblAux_20.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_20, CType(20, Short))
        _lblAux_20.Location = New System.Drawing.Point(5, 149)
        _lblAux_20.Name = "_lblAux_20"
        _lblAux_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_20.Size = New System.Drawing.Size(63, 17)
        _lblAux_20.TabIndex = 50
        _lblAux_20.Text = "Contato:"
        '
        '_TabConsum_TabPage1
        '
        _TabConsum_TabPage1.Controls.Add(txtSeqU)
        _TabConsum_TabPage1.Controls.Add(chkenvioemail)
        _TabConsum_TabPage1.Controls.Add(cmdMGSefaz)
        _TabConsum_TabPage1.Controls.Add(cmdAbreCadastroUnidadeConsumidoraCeg)
        _TabConsum_TabPage1.Controls.Add(cmdControleDatas)
        _TabConsum_TabPage1.Controls.Add(cmdLeituras)
        _TabConsum_TabPage1.Controls.Add(cmdParametros)
        _TabConsum_TabPage1.Controls.Add(cmdCobrancaJudicial)
        _TabConsum_TabPage1.Controls.Add(cmdAbreMicroGeracaoDistribuida)
        _TabConsum_TabPage1.Controls.Add(cmdGoogleMaps)
        _TabConsum_TabPage1.Controls.Add(cmdImpContrato)
        _TabConsum_TabPage1.Controls.Add(txtSgd)
        _TabConsum_TabPage1.Controls.Add(cmdNovoU)
        _TabConsum_TabPage1.Controls.Add(cmdSalvarU)
        _TabConsum_TabPage1.Controls.Add(cmdExcluirU)
        _TabConsum_TabPage1.Controls.Add(txtZonaU)
        _TabConsum_TabPage1.Controls.Add(txtLivroU)
        _TabConsum_TabPage1.Controls.Add(txtContaU)
        _TabConsum_TabPage1.Controls.Add(cmbSituacaoU)
        _TabConsum_TabPage1.Controls.Add(txtRotaU)
        _TabConsum_TabPage1.Controls.Add(txtNomeU)
        _TabConsum_TabPage1.Controls.Add(cmdAnterior)
        _TabConsum_TabPage1.Controls.Add(cmdProximo)
        _TabConsum_TabPage1.Controls.Add(txtUnidIDU)
        _TabConsum_TabPage1.Controls.Add(FrameGrupoAB)
        _TabConsum_TabPage1.Controls.Add(TabUnidCons)
        _TabConsum_TabPage1.Controls.Add(labelStatus)
        _TabConsum_TabPage1.Controls.Add(_lblAux_165)
        _TabConsum_TabPage1.Controls.Add(_lblAux_36)
        _TabConsum_TabPage1.Controls.Add(_lblAux_37)
        _TabConsum_TabPage1.Controls.Add(_lblAux_38)
        _TabConsum_TabPage1.Controls.Add(_lblAux_40)
        _TabConsum_TabPage1.Controls.Add(_lblAux_39)
        _TabConsum_TabPage1.Controls.Add(_lblAux_41)
        _TabConsum_TabPage1.Location = New System.Drawing.Point(4, 22)
        _TabConsum_TabPage1.Name = "_TabConsum_TabPage1"
        _TabConsum_TabPage1.Size = New System.Drawing.Size(873, 500)
        _TabConsum_TabPage1.TabIndex = 1
        _TabConsum_TabPage1.Text = "Unidades Consumidoras"
        '
        'txtSeqU
        '
        txtSeqU.AcceptsReturn = True
        txtSeqU.BackColor = System.Drawing.SystemColors.Window
        txtSeqU.Cursor = System.Windows.Forms.Cursors.IBeam
        txtSeqU.ForeColor = System.Drawing.SystemColors.WindowText
        txtSeqU.Location = New System.Drawing.Point(355, 7)
        txtSeqU.MaxLength = 9
        txtSeqU.Name = "txtSeqU"
        txtSeqU.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtSeqU.Size = New System.Drawing.Size(77, 24)
        txtSeqU.TabIndex = 268
        txtSeqU.Tag = "unidb"
        txtSeqU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkenvioemail
        '
        chkenvioemail.AutoSize = True
        chkenvioemail.Location = New System.Drawing.Point(652, 37)
        chkenvioemail.Name = "chkenvioemail"
        chkenvioemail.Size = New System.Drawing.Size(129, 21)
        chkenvioemail.TabIndex = 267
        chkenvioemail.Text = "Envio por E-mail"
        chkenvioemail.UseVisualStyleBackColor = True
        '
        'cmdMGSefaz
        '
        cmdMGSefaz.BackColor = System.Drawing.SystemColors.Control
        cmdMGSefaz.Cursor = System.Windows.Forms.Cursors.Default
        cmdMGSefaz.ForeColor = System.Drawing.SystemColors.ControlText
        cmdMGSefaz.Location = New System.Drawing.Point(581, 468)
        cmdMGSefaz.Name = "cmdMGSefaz"
        cmdMGSefaz.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdMGSefaz.Size = New System.Drawing.Size(63, 25)
        cmdMGSefaz.TabIndex = 264
        cmdMGSefaz.Text = "MG.Sefaz"
        cmdMGSefaz.UseVisualStyleBackColor = False
        '
        'cmdAbreCadastroUnidadeConsumidoraCeg
        '
        cmdAbreCadastroUnidadeConsumidoraCeg.BackColor = System.Drawing.SystemColors.Control
        cmdAbreCadastroUnidadeConsumidoraCeg.Cursor = System.Windows.Forms.Cursors.Default
        cmdAbreCadastroUnidadeConsumidoraCeg.ForeColor = System.Drawing.SystemColors.ControlText
        cmdAbreCadastroUnidadeConsumidoraCeg.Location = New System.Drawing.Point(216, 468)
        cmdAbreCadastroUnidadeConsumidoraCeg.Name = "cmdAbreCadastroUnidadeConsumidoraCeg"
        cmdAbreCadastroUnidadeConsumidoraCeg.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdAbreCadastroUnidadeConsumidoraCeg.Size = New System.Drawing.Size(68, 25)
        cmdAbreCadastroUnidadeConsumidoraCeg.TabIndex = 259
        cmdAbreCadastroUnidadeConsumidoraCeg.TabStop = False
        cmdAbreCadastroUnidadeConsumidoraCeg.Text = "CEG"
        cmdAbreCadastroUnidadeConsumidoraCeg.UseVisualStyleBackColor = False
        '
        'cmdControleDatas
        '
        cmdControleDatas.BackColor = System.Drawing.SystemColors.Control
        cmdControleDatas.Cursor = System.Windows.Forms.Cursors.Default
        cmdControleDatas.ForeColor = System.Drawing.SystemColors.ControlText
        cmdControleDatas.Location = New System.Drawing.Point(504, 468)
        cmdControleDatas.Name = "cmdControleDatas"
        cmdControleDatas.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdControleDatas.Size = New System.Drawing.Size(77, 25)
        cmdControleDatas.TabIndex = 263
        cmdControleDatas.Text = "Ctrl. Datas"
        cmdControleDatas.UseVisualStyleBackColor = False
        '
        'cmdLeituras
        '
        cmdLeituras.BackColor = System.Drawing.SystemColors.Control
        cmdLeituras.Cursor = System.Windows.Forms.Cursors.Default
        cmdLeituras.ForeColor = System.Drawing.SystemColors.ControlText
        cmdLeituras.Location = New System.Drawing.Point(441, 468)
        cmdLeituras.Name = "cmdLeituras"
        cmdLeituras.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdLeituras.Size = New System.Drawing.Size(63, 25)
        cmdLeituras.TabIndex = 262
        cmdLeituras.Text = "Leituras"
        cmdLeituras.UseVisualStyleBackColor = False
        '
        'cmdParametros
        '
        cmdParametros.BackColor = System.Drawing.SystemColors.Control
        cmdParametros.Cursor = System.Windows.Forms.Cursors.Default
        cmdParametros.ForeColor = System.Drawing.SystemColors.ControlText
        cmdParametros.Location = New System.Drawing.Point(359, 468)
        cmdParametros.Name = "cmdParametros"
        cmdParametros.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdParametros.Size = New System.Drawing.Size(82, 25)
        cmdParametros.TabIndex = 261
        cmdParametros.Text = "Paramêtros"
        cmdParametros.UseVisualStyleBackColor = False
        '
        'cmdCobrancaJudicial
        '
        cmdCobrancaJudicial.BackColor = System.Drawing.SystemColors.Control
        cmdCobrancaJudicial.Cursor = System.Windows.Forms.Cursors.Default
        cmdCobrancaJudicial.ForeColor = System.Drawing.SystemColors.ControlText
        cmdCobrancaJudicial.Location = New System.Drawing.Point(284, 468)
        cmdCobrancaJudicial.Name = "cmdCobrancaJudicial"
        cmdCobrancaJudicial.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdCobrancaJudicial.Size = New System.Drawing.Size(75, 25)
        cmdCobrancaJudicial.TabIndex = 260
        cmdCobrancaJudicial.TabStop = False
        cmdCobrancaJudicial.Text = "Cob.Judicial"
        cmdCobrancaJudicial.UseVisualStyleBackColor = False
        '
        'cmdAbreMicroGeracaoDistribuida
        '
        cmdAbreMicroGeracaoDistribuida.BackColor = System.Drawing.SystemColors.Control
        cmdAbreMicroGeracaoDistribuida.Cursor = System.Windows.Forms.Cursors.Default
        cmdAbreMicroGeracaoDistribuida.ForeColor = System.Drawing.SystemColors.ControlText
        cmdAbreMicroGeracaoDistribuida.Location = New System.Drawing.Point(146, 468)
        cmdAbreMicroGeracaoDistribuida.Name = "cmdAbreMicroGeracaoDistribuida"
        cmdAbreMicroGeracaoDistribuida.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdAbreMicroGeracaoDistribuida.Size = New System.Drawing.Size(70, 25)
        cmdAbreMicroGeracaoDistribuida.TabIndex = 258
        cmdAbreMicroGeracaoDistribuida.TabStop = False
        cmdAbreMicroGeracaoDistribuida.Text = "Mic.Ger.Dis."
        cmdAbreMicroGeracaoDistribuida.UseVisualStyleBackColor = False
        '
        'cmdGoogleMaps
        '
        cmdGoogleMaps.BackColor = System.Drawing.SystemColors.Control
        cmdGoogleMaps.Cursor = System.Windows.Forms.Cursors.Default
        cmdGoogleMaps.ForeColor = System.Drawing.SystemColors.ControlText
        cmdGoogleMaps.Location = New System.Drawing.Point(71, 468)
        cmdGoogleMaps.Name = "cmdGoogleMaps"
        cmdGoogleMaps.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdGoogleMaps.Size = New System.Drawing.Size(74, 25)
        cmdGoogleMaps.TabIndex = 257
        cmdGoogleMaps.TabStop = False
        cmdGoogleMaps.Text = "Localização"
        cmdGoogleMaps.UseVisualStyleBackColor = False
        '
        'cmdImpContrato
        '
        cmdImpContrato.BackColor = System.Drawing.SystemColors.Control
        cmdImpContrato.Cursor = System.Windows.Forms.Cursors.Default
        cmdImpContrato.ForeColor = System.Drawing.SystemColors.ControlText
        cmdImpContrato.Location = New System.Drawing.Point(8, 468)
        cmdImpContrato.Name = "cmdImpContrato"
        cmdImpContrato.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdImpContrato.Size = New System.Drawing.Size(63, 25)
        cmdImpContrato.TabIndex = 256
        cmdImpContrato.TabStop = False
        cmdImpContrato.Text = "Contrato"
        cmdImpContrato.UseVisualStyleBackColor = False
        '
        'txtSgd
        '
        txtSgd.AcceptsReturn = True
        txtSgd.BackColor = System.Drawing.SystemColors.Control
        txtSgd.Cursor = System.Windows.Forms.Cursors.IBeam
        txtSgd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtSgd.ForeColor = System.Drawing.SystemColors.WindowText
        txtSgd.Location = New System.Drawing.Point(640, 9)
        txtSgd.MaxLength = 0
        txtSgd.Name = "txtSgd"
        txtSgd.ReadOnly = True
        txtSgd.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtSgd.Size = New System.Drawing.Size(60, 24)
        txtSgd.TabIndex = 97
        txtSgd.TabStop = False
        txtSgd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdNovoU
        '
        cmdNovoU.BackColor = System.Drawing.SystemColors.Control
        cmdNovoU.Cursor = System.Windows.Forms.Cursors.Default
        cmdNovoU.ForeColor = System.Drawing.SystemColors.ControlText
        cmdNovoU.Location = New System.Drawing.Point(644, 468)
        cmdNovoU.Name = "cmdNovoU"
        cmdNovoU.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdNovoU.Size = New System.Drawing.Size(63, 25)
        cmdNovoU.TabIndex = 252
        cmdNovoU.Text = "No&vo"
        cmdNovoU.UseVisualStyleBackColor = False
        '
        'cmdSalvarU
        '
        cmdSalvarU.BackColor = System.Drawing.SystemColors.Control
        cmdSalvarU.Cursor = System.Windows.Forms.Cursors.Default
        cmdSalvarU.ForeColor = System.Drawing.SystemColors.ControlText
        cmdSalvarU.Location = New System.Drawing.Point(707, 468)
        cmdSalvarU.Name = "cmdSalvarU"
        cmdSalvarU.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdSalvarU.Size = New System.Drawing.Size(63, 25)
        cmdSalvarU.TabIndex = 253
        cmdSalvarU.Text = "S&alvar"
        cmdSalvarU.UseVisualStyleBackColor = False
        '
        'cmdExcluirU
        '
        cmdExcluirU.BackColor = System.Drawing.SystemColors.Control
        cmdExcluirU.Cursor = System.Windows.Forms.Cursors.Default
        cmdExcluirU.ForeColor = System.Drawing.SystemColors.ControlText
        cmdExcluirU.Location = New System.Drawing.Point(770, 468)
        cmdExcluirU.Name = "cmdExcluirU"
        cmdExcluirU.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdExcluirU.Size = New System.Drawing.Size(63, 25)
        cmdExcluirU.TabIndex = 254
        cmdExcluirU.Text = "E&xcluir"
        cmdExcluirU.UseVisualStyleBackColor = False
        '
        'txtZonaU
        '
        txtZonaU.AcceptsReturn = True
        txtZonaU.BackColor = System.Drawing.SystemColors.Window
        txtZonaU.Cursor = System.Windows.Forms.Cursors.IBeam
        txtZonaU.ForeColor = System.Drawing.SystemColors.WindowText
        txtZonaU.Location = New System.Drawing.Point(55, 7)
        txtZonaU.MaxLength = 3
        txtZonaU.Name = "txtZonaU"
        txtZonaU.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtZonaU.Size = New System.Drawing.Size(31, 24)
        txtZonaU.TabIndex = 87
        txtZonaU.Tag = "unidb"
        txtZonaU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivroU
        '
        txtLivroU.AcceptsReturn = True
        txtLivroU.BackColor = System.Drawing.SystemColors.Window
        txtLivroU.Cursor = System.Windows.Forms.Cursors.IBeam
        txtLivroU.ForeColor = System.Drawing.SystemColors.WindowText
        txtLivroU.Location = New System.Drawing.Point(124, 7)
        txtLivroU.MaxLength = 2
        txtLivroU.Name = "txtLivroU"
        txtLivroU.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtLivroU.Size = New System.Drawing.Size(25, 24)
        txtLivroU.TabIndex = 89
        txtLivroU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtContaU
        '
        txtContaU.AcceptsReturn = True
        txtContaU.BackColor = System.Drawing.SystemColors.Window
        txtContaU.Cursor = System.Windows.Forms.Cursors.IBeam
        txtContaU.ForeColor = System.Drawing.SystemColors.WindowText
        txtContaU.Location = New System.Drawing.Point(198, 7)
        txtContaU.MaxLength = 6
        txtContaU.Name = "txtContaU"
        txtContaU.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtContaU.Size = New System.Drawing.Size(49, 24)
        txtContaU.TabIndex = 91
        txtContaU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbSituacaoU
        '
        cmbSituacaoU.BackColor = System.Drawing.SystemColors.Window
        cmbSituacaoU.Cursor = System.Windows.Forms.Cursors.Default
        cmbSituacaoU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbSituacaoU.Enabled = False
        cmbSituacaoU.ForeColor = System.Drawing.SystemColors.WindowText
        cmbSituacaoU.Location = New System.Drawing.Point(492, 7)
        cmbSituacaoU.Name = "cmbSituacaoU"
        cmbSituacaoU.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmbSituacaoU.Size = New System.Drawing.Size(89, 25)
        cmbSituacaoU.TabIndex = 95
        '
        'txtRotaU
        '
        txtRotaU.AcceptsReturn = True
        txtRotaU.BackColor = System.Drawing.SystemColors.Window
        txtRotaU.Cursor = System.Windows.Forms.Cursors.IBeam
        txtRotaU.ForeColor = System.Drawing.SystemColors.WindowText
        txtRotaU.Location = New System.Drawing.Point(284, 7)
        txtRotaU.MaxLength = 9
        txtRotaU.Name = "txtRotaU"
        txtRotaU.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtRotaU.Size = New System.Drawing.Size(65, 24)
        txtRotaU.TabIndex = 93
        txtRotaU.Tag = "unidb"
        txtRotaU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNomeU
        '
        txtNomeU.AcceptsReturn = True
        txtNomeU.BackColor = System.Drawing.SystemColors.Window
        txtNomeU.Cursor = System.Windows.Forms.Cursors.IBeam
        txtNomeU.ForeColor = System.Drawing.SystemColors.WindowText
        txtNomeU.Location = New System.Drawing.Point(48, 33)
        txtNomeU.MaxLength = 85
        txtNomeU.Name = "txtNomeU"
        txtNomeU.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtNomeU.Size = New System.Drawing.Size(460, 24)
        txtNomeU.TabIndex = 102
        '
        'cmdAnterior
        '
        cmdAnterior.BackColor = System.Drawing.SystemColors.Control
        cmdAnterior.Cursor = System.Windows.Forms.Cursors.Default
        cmdAnterior.ForeColor = System.Drawing.SystemColors.ControlText
        cmdAnterior.Location = New System.Drawing.Point(581, 33)
        cmdAnterior.Name = "cmdAnterior"
        cmdAnterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdAnterior.Size = New System.Drawing.Size(27, 21)
        cmdAnterior.TabIndex = 104
        cmdAnterior.TabStop = False
        cmdAnterior.Text = "<"
        cmdAnterior.UseVisualStyleBackColor = False
        '
        'cmdProximo
        '
        cmdProximo.BackColor = System.Drawing.SystemColors.Control
        cmdProximo.Cursor = System.Windows.Forms.Cursors.Default
        cmdProximo.ForeColor = System.Drawing.SystemColors.ControlText
        cmdProximo.Location = New System.Drawing.Point(607, 33)
        cmdProximo.Name = "cmdProximo"
        cmdProximo.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdProximo.Size = New System.Drawing.Size(28, 21)
        cmdProximo.TabIndex = 105
        cmdProximo.TabStop = False
        cmdProximo.Text = ">"
        cmdProximo.UseVisualStyleBackColor = False
        '
        'txtUnidIDU
        '
        txtUnidIDU.AcceptsReturn = True
        txtUnidIDU.BackColor = System.Drawing.SystemColors.Control
        txtUnidIDU.Cursor = System.Windows.Forms.Cursors.IBeam
        txtUnidIDU.Enabled = False
        txtUnidIDU.ForeColor = System.Drawing.SystemColors.WindowText
        txtUnidIDU.Location = New System.Drawing.Point(514, 33)
        txtUnidIDU.MaxLength = 11
        txtUnidIDU.Name = "txtUnidIDU"
        txtUnidIDU.ReadOnly = True
        txtUnidIDU.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtUnidIDU.Size = New System.Drawing.Size(67, 24)
        txtUnidIDU.TabIndex = 103
        txtUnidIDU.TabStop = False
        txtUnidIDU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FrameGrupoAB
        '
        FrameGrupoAB.BackColor = System.Drawing.SystemColors.Control
        FrameGrupoAB.Controls.Add(opbGrupoB)
        FrameGrupoAB.Controls.Add(opbGrupoA)
        FrameGrupoAB.ForeColor = System.Drawing.SystemColors.ControlText
        FrameGrupoAB.Location = New System.Drawing.Point(725, 3)
        FrameGrupoAB.Name = "FrameGrupoAB"
        FrameGrupoAB.Padding = New System.Windows.Forms.Padding(0)
        FrameGrupoAB.RightToLeft = System.Windows.Forms.RightToLeft.No
        FrameGrupoAB.Size = New System.Drawing.Size(138, 28)
        FrameGrupoAB.TabIndex = 98
        FrameGrupoAB.TabStop = False
        '
        'opbGrupoB
        '
        opbGrupoB.BackColor = System.Drawing.SystemColors.Control
        opbGrupoB.Cursor = System.Windows.Forms.Cursors.Default
        opbGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
        opbGrupoB.Location = New System.Drawing.Point(70, 8)
        opbGrupoB.Name = "opbGrupoB"
        opbGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        opbGrupoB.Size = New System.Drawing.Size(64, 17)
        opbGrupoB.TabIndex = 100
        opbGrupoB.TabStop = True
        opbGrupoB.Text = "Grupo B"
        opbGrupoB.UseVisualStyleBackColor = False
        '
        'opbGrupoA
        '
        opbGrupoA.BackColor = System.Drawing.SystemColors.Control
        opbGrupoA.Checked = True
        opbGrupoA.Cursor = System.Windows.Forms.Cursors.Default
        opbGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
        opbGrupoA.Location = New System.Drawing.Point(2, 8)
        opbGrupoA.Name = "opbGrupoA"
        opbGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        opbGrupoA.Size = New System.Drawing.Size(68, 17)
        opbGrupoA.TabIndex = 99
        opbGrupoA.TabStop = True
        opbGrupoA.Text = "Grupo A"
        opbGrupoA.UseVisualStyleBackColor = False
        '
        'TabUnidCons
        '
        TabUnidCons.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        TabUnidCons.Controls.Add(_TabUnidCons_TabPage0)
        TabUnidCons.Controls.Add(_TabUnidCons_TabPage1)
        TabUnidCons.Controls.Add(_TabUnidCons_TabPage2)
        TabUnidCons.Controls.Add(_TabUnidCons_TabPage3)
        TabUnidCons.ItemSize = New System.Drawing.Size(42, 18)
        TabUnidCons.Location = New System.Drawing.Point(13, 73)
        TabUnidCons.Name = "TabUnidCons"
        TabUnidCons.SelectedIndex = 0
        TabUnidCons.Size = New System.Drawing.Size(850, 389)
        TabUnidCons.TabIndex = 106
        TabUnidCons.TabStop = False
        '
        '_TabUnidCons_TabPage0
        '
        _TabUnidCons_TabPage0.Controls.Add(_lblAux_93)
        _TabUnidCons_TabPage0.Controls.Add(Frame1)
        _TabUnidCons_TabPage0.Controls.Add(_fmeAuxUcOutros_0)
        _TabUnidCons_TabPage0.Controls.Add(_fmeAuxUcDados_2)
        _TabUnidCons_TabPage0.Controls.Add(_fmeAuxUcDados_1)
        _TabUnidCons_TabPage0.Controls.Add(_fmeAuxUcDados_0)
        _TabUnidCons_TabPage0.Controls.Add(txtIdCnae)
        _TabUnidCons_TabPage0.Controls.Add(cmdLocCnae)
        _TabUnidCons_TabPage0.Controls.Add(txtNmCnae)
        _TabUnidCons_TabPage0.Controls.Add(txtCdCnae)
        _TabUnidCons_TabPage0.Location = New System.Drawing.Point(4, 22)
        _TabUnidCons_TabPage0.Name = "_TabUnidCons_TabPage0"
        _TabUnidCons_TabPage0.Size = New System.Drawing.Size(842, 363)
        _TabUnidCons_TabPage0.TabIndex = 0
        _TabUnidCons_TabPage0.Text = "Dados"
        '
        '_lblAux_93
        '
        _lblAux_93.AutoSize = True
        _lblAux_93.BackColor = System.Drawing.SystemColors.Control
        _lblAux_93.Cursor = System.Windows.Forms.Cursors.Default
        _lblAux_93.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(_lblAux_93, CType(93, Short))
        _lblAux_93.Location = New System.Drawing.Point(8, 332)
        _lblAux_93.Name = "_lblAux_93"
        _lblAux_93.RightToLeft = System.Windows.Forms.RightToLeft.No
        _lblAux_93.Size = New System.Drawing.Size(63, 17)
        _lblAux_93.TabIndex = 317
        _lblAux_93.Text = "C.N.A.E.:"
        '
        'Frame1
        '
        Frame1.BackColor = System.Drawing.SystemColors.Control
        Frame1.Controls.Add(txtDataReligacaoU)
        Frame1.Controls.Add(txtDataCorteU)
        Frame1.Controls.Add(txtDataDesligamentoU)
        Frame1.Controls.Add(txtDataEntradaU)
        Frame1.Controls.Add(txtDataLigacaoU)
        Frame1.Controls.Add(_lblAux_48)
        Frame1.Controls.Add(_lblAux_47)
        Frame1.Controls.Add(_lblAux_46)
        Frame1.Controls.Add(_lblAux_45)
        Frame1.Controls.Add(_lblAux_44)
        Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Frame1.Location = New System.Drawing.Point(252, 180)
        Frame1.Name = "Frame1"
        Frame1.Padding = New System.Windows.Forms.Padding(0)
        Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Frame1.Size = New System.Drawing.Size(200, 139)
        Frame1.TabIndex = 320
        Frame1.TabStop = False
        '
        'txtDataReligacaoU
        '
        txtDataReligacaoU.AcceptsReturn = True
        txtDataReligacaoU.BackColor = System.Drawing.SystemColors.Control
        txtDataReligacaoU.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDataReligacaoU.ForeColor = System.Drawing.SystemColors.WindowText
        txtDataReligacaoU.Location = New System.Drawing.Point(85, 109)
        txtDataReligacaoU.MaxLength = 10
        txtDataReligacaoU.Name = "txtDataReligacaoU"
        txtDataReligacaoU.ReadOnly = True
        txtDataReligacaoU.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDataReligacaoU.Size = New System.Drawing.Size(103, 24)
        txtDataReligacaoU.TabIndex = 329
        txtDataReligacaoU.TabStop = False
        txtDataReligacaoU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDataCorteU
        '
        txtDataCorteU.AcceptsReturn = True
        txtDataCorteU.BackColor = System.Drawing.SystemColors.Control
        txtDataCorteU.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDataCorteU.ForeColor = System.Drawing.SystemColors.WindowText
        txtDataCorteU.Location = New System.Drawing.Point(85, 86)
        txtDataCorteU.MaxLength = 10
        txtDataCorteU.Name = "txtDataCorteU"
        txtDataCorteU.ReadOnly = True
        txtDataCorteU.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDataCorteU.Size = New System.Drawing.Size(103, 24)
        txtDataCorteU.TabIndex = 327
        txtDataCorteU.TabStop = False
        txtDataCorteU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDataDesligamentoU
        '
        txtDataDesligamentoU.AcceptsReturn = True
        txtDataDesligamentoU.BackColor = System.Drawing.SystemColors.Control
        txtDataDesligamentoU.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDataDesligamentoU.ForeColor = System.Drawing.SystemColors.WindowText
        txtDataDesligamentoU.Location = New System.Drawing.Point(85, 63)
        txtDataDesligamentoU.MaxLength = 10
        txtDataDesligamentoU.Name = "txtDataDesligamentoU"
        txtDataDesligamentoU.ReadOnly = True
        txtDataDesligamentoU.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDataDesligamentoU.Size = New System.Drawing.Size(103, 24)
        txtDataDesligamentoU.TabIndex = 325
        txtDataDesligamentoU.TabStop = False
        txtDataDesligamentoU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDataEntradaU
        '
        txtDataEntradaU.AcceptsReturn = True
        txtDataEntradaU.BackColor = System.Drawing.SystemColors.Window
        txtDataEntradaU.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDataEntradaU.ForeColor = System.Drawing.SystemColors.WindowText
        txtDataEntradaU.Location = New System.Drawing.Point(85, 40)
        txtDataEntradaU.MaxLength = 10
        txtDataEntradaU.Name = "txtDataEntradaU"
        txtDataEntradaU.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDataEntradaU.Size = New System.Drawing.Size(103, 24)
        txtDataEntradaU.TabIndex = 323
        txtDataEntradaU.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDataLigacaoU
        '
        txtDataLigacaoU.AcceptsReturn = True
        txtDataLigacaoU.BackColor = System.Drawing.SystemColors.Window
    End Sub
End Class
