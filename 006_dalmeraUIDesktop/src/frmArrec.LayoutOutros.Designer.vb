Partial Class frmArrec
	Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArrec))
        '
        'txtInscC
        '
        Me.txtInscC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInscC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInscC.Location = New System.Drawing.Point(466, 13)
        Me.txtInscC.MaxLength = 25
        Me.txtInscC.Name = "txtInscC"
        Me.txtInscC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInscC.Size = New System.Drawing.Size(113, 21)
        Me.txtInscC.TabIndex = 81
        Me.txtInscC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAuxi_34
        '
        Me._lblAuxi_34.AutoSize = True
        Me._lblAuxi_34.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_34.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_34.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_34, CType(34, Short))
        Me._lblAuxi_34.Location = New System.Drawing.Point(4, 40)
        Me._lblAuxi_34.Name = "_lblAuxi_34"
        Me._lblAuxi_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_34.Size = New System.Drawing.Size(38, 13)
        Me._lblAuxi_34.TabIndex = 84
        Me._lblAuxi_34.Text = "Nome:"
        '
        '_lblAuxi_35
        '
        Me._lblAuxi_35.AutoSize = True
        Me._lblAuxi_35.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_35.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_35, CType(35, Short))
        Me._lblAuxi_35.Location = New System.Drawing.Point(4, 17)
        Me._lblAuxi_35.Name = "_lblAuxi_35"
        Me._lblAuxi_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_35.Size = New System.Drawing.Size(44, 13)
        Me._lblAuxi_35.TabIndex = 76
        Me._lblAuxi_35.Text = "Código:"
        '
        '_lblAuxi_38
        '
        Me._lblAuxi_38.AutoSize = True
        Me._lblAuxi_38.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_38.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_38.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_38, CType(38, Short))
        Me._lblAuxi_38.Location = New System.Drawing.Point(583, 17)
        Me._lblAuxi_38.Name = "_lblAuxi_38"
        Me._lblAuxi_38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_38.Size = New System.Drawing.Size(25, 13)
        Me._lblAuxi_38.TabIndex = 82
        Me._lblAuxi_38.Text = "RG:"
        '
        '_lblAuxi_36
        '
        Me._lblAuxi_36.AutoSize = True
        Me._lblAuxi_36.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_36.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_36, CType(36, Short))
        Me._lblAuxi_36.Location = New System.Drawing.Point(263, 17)
        Me._lblAuxi_36.Name = "_lblAuxi_36"
        Me._lblAuxi_36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_36.Size = New System.Drawing.Size(59, 13)
        Me._lblAuxi_36.TabIndex = 78
        Me._lblAuxi_36.Text = "CPF/CNPJ:"
        '
        '_lblAuxi_37
        '
        Me._lblAuxi_37.AutoSize = True
        Me._lblAuxi_37.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_37.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_37.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_37, CType(37, Short))
        Me._lblAuxi_37.Location = New System.Drawing.Point(448, 17)
        Me._lblAuxi_37.Name = "_lblAuxi_37"
        Me._lblAuxi_37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_37.Size = New System.Drawing.Size(21, 13)
        Me._lblAuxi_37.TabIndex = 80
        Me._lblAuxi_37.Text = "IE:"
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.Controls.Add(Me._fmeAux_20)
        Me._SSTab1_TabPage2.Controls.Add(Me._fmeAux_21)
        Me._SSTab1_TabPage2.Controls.Add(Me._fmeAux_22)
        Me._SSTab1_TabPage2.Controls.Add(Me._fmeAux_16)
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(828, 249)
        Me._SSTab1_TabPage2.TabIndex = 2
        Me._SSTab1_TabPage2.Text = "Outros"
        '
        '_fmeAux_20
        '
        Me._fmeAux_20.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_20.Controls.Add(Me.txtTotalPagas)
        Me._fmeAux_20.Controls.Add(Me.txtPagasVecto)
        Me._fmeAux_20.Controls.Add(Me.txtTotalPedPrazos)
        Me._fmeAux_20.Controls.Add(Me.txtPagasAtrazo)
        Me._fmeAux_20.Controls.Add(Me.txtPrazoAbertas)
        Me._fmeAux_20.Controls.Add(Me.txtPrazoPagas)
        Me._fmeAux_20.Controls.Add(Me._lblAuxi_115)
        Me._fmeAux_20.Controls.Add(Me._lblAuxi_114)
        Me._fmeAux_20.Controls.Add(Me._lblAuxi_113)
        Me._fmeAux_20.Controls.Add(Me._lblAuxi_111)
        Me._fmeAux_20.Controls.Add(Me._lblAuxi_104)
        Me._fmeAux_20.Controls.Add(Me._lblAuxi_103)
        Me._fmeAux_20.Controls.Add(Me._lblAuxi_106)
        Me._fmeAux_20.Controls.Add(Me._lblAuxi_105)
        Me._fmeAux_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_20, CType(20, Short))
        Me._fmeAux_20.Location = New System.Drawing.Point(5, 194)
        Me._fmeAux_20.Name = "_fmeAux_20"
        Me._fmeAux_20.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_20.Size = New System.Drawing.Size(827, 55)
        Me._fmeAux_20.TabIndex = 165
        Me._fmeAux_20.TabStop = False
        '
        'txtTotalPagas
        '
        Me.txtTotalPagas.AcceptsReturn = True
        Me.txtTotalPagas.BackColor = System.Drawing.SystemColors.Control
        Me.txtTotalPagas.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotalPagas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotalPagas.Location = New System.Drawing.Point(671, 32)
        Me.txtTotalPagas.MaxLength = 0
        Me.txtTotalPagas.Name = "txtTotalPagas"
        Me.txtTotalPagas.ReadOnly = True
        Me.txtTotalPagas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalPagas.Size = New System.Drawing.Size(114, 21)
        Me.txtTotalPagas.TabIndex = 179
        Me.txtTotalPagas.TabStop = False
        Me.txtTotalPagas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPagasVecto
        '
        Me.txtPagasVecto.AcceptsReturn = True
        Me.txtPagasVecto.BackColor = System.Drawing.SystemColors.Control
        Me.txtPagasVecto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPagasVecto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPagasVecto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPagasVecto.Location = New System.Drawing.Point(463, 32)
        Me.txtPagasVecto.MaxLength = 0
        Me.txtPagasVecto.Name = "txtPagasVecto"
        Me.txtPagasVecto.ReadOnly = True
        Me.txtPagasVecto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPagasVecto.Size = New System.Drawing.Size(114, 21)
        Me.txtPagasVecto.TabIndex = 177
        Me.txtPagasVecto.TabStop = False
        Me.txtPagasVecto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalPedPrazos
        '
        Me.txtTotalPedPrazos.AcceptsReturn = True
        Me.txtTotalPedPrazos.BackColor = System.Drawing.SystemColors.Control
        Me.txtTotalPedPrazos.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotalPedPrazos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotalPedPrazos.Location = New System.Drawing.Point(671, 10)
        Me.txtTotalPedPrazos.MaxLength = 0
        Me.txtTotalPedPrazos.Name = "txtTotalPedPrazos"
        Me.txtTotalPedPrazos.ReadOnly = True
        Me.txtTotalPedPrazos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalPedPrazos.Size = New System.Drawing.Size(114, 21)
        Me.txtTotalPedPrazos.TabIndex = 172
        Me.txtTotalPedPrazos.TabStop = False
        Me.txtTotalPedPrazos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPagasAtrazo
        '
        Me.txtPagasAtrazo.AcceptsReturn = True
        Me.txtPagasAtrazo.BackColor = System.Drawing.SystemColors.Control
        Me.txtPagasAtrazo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPagasAtrazo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPagasAtrazo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPagasAtrazo.Location = New System.Drawing.Point(263, 32)
        Me.txtPagasAtrazo.MaxLength = 0
        Me.txtPagasAtrazo.Name = "txtPagasAtrazo"
        Me.txtPagasAtrazo.ReadOnly = True
        Me.txtPagasAtrazo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPagasAtrazo.Size = New System.Drawing.Size(114, 21)
        Me.txtPagasAtrazo.TabIndex = 175
        Me.txtPagasAtrazo.TabStop = False
        Me.txtPagasAtrazo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrazoAbertas
        '
        Me.txtPrazoAbertas.AcceptsReturn = True
        Me.txtPrazoAbertas.BackColor = System.Drawing.SystemColors.Control
        Me.txtPrazoAbertas.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrazoAbertas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrazoAbertas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrazoAbertas.Location = New System.Drawing.Point(263, 10)
        Me.txtPrazoAbertas.MaxLength = 0
        Me.txtPrazoAbertas.Name = "txtPrazoAbertas"
        Me.txtPrazoAbertas.ReadOnly = True
        Me.txtPrazoAbertas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrazoAbertas.Size = New System.Drawing.Size(114, 21)
        Me.txtPrazoAbertas.TabIndex = 168
        Me.txtPrazoAbertas.TabStop = False
        Me.txtPrazoAbertas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPrazoPagas
        '
        Me.txtPrazoPagas.AcceptsReturn = True
        Me.txtPrazoPagas.BackColor = System.Drawing.SystemColors.Control
        Me.txtPrazoPagas.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrazoPagas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrazoPagas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrazoPagas.Location = New System.Drawing.Point(463, 10)
        Me.txtPrazoPagas.MaxLength = 0
        Me.txtPrazoPagas.Name = "txtPrazoPagas"
        Me.txtPrazoPagas.ReadOnly = True
        Me.txtPrazoPagas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrazoPagas.Size = New System.Drawing.Size(114, 21)
        Me.txtPrazoPagas.TabIndex = 170
        Me.txtPrazoPagas.TabStop = False
        Me.txtPrazoPagas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAuxi_115
        '
        Me._lblAuxi_115.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_115.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_115.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_115.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_115, CType(115, Short))
        Me._lblAuxi_115.Location = New System.Drawing.Point(636, 36)
        Me._lblAuxi_115.Name = "_lblAuxi_115"
        Me._lblAuxi_115.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_115.Size = New System.Drawing.Size(33, 13)
        Me._lblAuxi_115.TabIndex = 178
        Me._lblAuxi_115.Text = "Total:"
        '
        '_lblAuxi_114
        '
        Me._lblAuxi_114.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_114.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_114.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_114.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_114, CType(114, Short))
        Me._lblAuxi_114.Location = New System.Drawing.Point(411, 36)
        Me._lblAuxi_114.Name = "_lblAuxi_114"
        Me._lblAuxi_114.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_114.Size = New System.Drawing.Size(53, 13)
        Me._lblAuxi_114.TabIndex = 176
        Me._lblAuxi_114.Text = "até Vecto:"
        '
        '_lblAuxi_113
        '
        Me._lblAuxi_113.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_113.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_113.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_113.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_113, CType(113, Short))
        Me._lblAuxi_113.Location = New System.Drawing.Point(215, 36)
        Me._lblAuxi_113.Name = "_lblAuxi_113"
        Me._lblAuxi_113.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_113.Size = New System.Drawing.Size(60, 13)
        Me._lblAuxi_113.TabIndex = 174
        Me._lblAuxi_113.Text = "Atrazo:"
        '
        '_lblAuxi_111
        '
        Me._lblAuxi_111.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_111.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_111.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_111.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_111, CType(111, Short))
        Me._lblAuxi_111.Location = New System.Drawing.Point(636, 12)
        Me._lblAuxi_111.Name = "_lblAuxi_111"
        Me._lblAuxi_111.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_111.Size = New System.Drawing.Size(33, 13)
        Me._lblAuxi_111.TabIndex = 171
        Me._lblAuxi_111.Text = "Total:"
        '
        '_lblAuxi_104
        '
        Me._lblAuxi_104.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_104.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_104.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_104.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_104, CType(104, Short))
        Me._lblAuxi_104.Location = New System.Drawing.Point(4, 35)
        Me._lblAuxi_104.Name = "_lblAuxi_104"
        Me._lblAuxi_104.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_104.Size = New System.Drawing.Size(95, 15)
        Me._lblAuxi_104.TabIndex = 173
        Me._lblAuxi_104.Text = "Quantidade pagas"
        '
        '_lblAuxi_103
        '
        Me._lblAuxi_103.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_103.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_103.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_103.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_103, CType(103, Short))
        Me._lblAuxi_103.Location = New System.Drawing.Point(4, 14)
        Me._lblAuxi_103.Name = "_lblAuxi_103"
        Me._lblAuxi_103.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_103.Size = New System.Drawing.Size(166, 13)
        Me._lblAuxi_103.TabIndex = 166
        Me._lblAuxi_103.Text = "Quantidade de pedidos de prazo"
        '
        '_lblAuxi_106
        '
        Me._lblAuxi_106.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_106.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_106.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_106.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_106, CType(106, Short))
        Me._lblAuxi_106.Location = New System.Drawing.Point(411, 14)
        Me._lblAuxi_106.Name = "_lblAuxi_106"
        Me._lblAuxi_106.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_106.Size = New System.Drawing.Size(60, 13)
        Me._lblAuxi_106.TabIndex = 169
        Me._lblAuxi_106.Text = "Pagas:"
        '
        '_lblAuxi_105
        '
        Me._lblAuxi_105.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_105.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_105.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_105.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_105, CType(105, Short))
        Me._lblAuxi_105.Location = New System.Drawing.Point(215, 14)
        Me._lblAuxi_105.Name = "_lblAuxi_105"
        Me._lblAuxi_105.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_105.Size = New System.Drawing.Size(60, 13)
        Me._lblAuxi_105.TabIndex = 167
        Me._lblAuxi_105.Text = "Abertas:"
        '
        '_fmeAux_21
        '
        Me._fmeAux_21.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_21.Controls.Add(Me.txtObsUc)
        Me._fmeAux_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_21, CType(21, Short))
        Me._fmeAux_21.Location = New System.Drawing.Point(4, 147)
        Me._fmeAux_21.Name = "_fmeAux_21"
        Me._fmeAux_21.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_21.Size = New System.Drawing.Size(827, 53)
        Me._fmeAux_21.TabIndex = 163
        Me._fmeAux_21.TabStop = False
        Me._fmeAux_21.Text = "Observações"
        '
        'txtObsUc
        '
        Me.txtObsUc.AcceptsReturn = True
        Me.txtObsUc.BackColor = System.Drawing.SystemColors.Window
        Me.txtObsUc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtObsUc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtObsUc.Location = New System.Drawing.Point(4, 13)
        Me.txtObsUc.MaxLength = 0
        Me.txtObsUc.Multiline = True
        Me.txtObsUc.Name = "txtObsUc"
        Me.txtObsUc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtObsUc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtObsUc.Size = New System.Drawing.Size(819, 39)
        Me.txtObsUc.TabIndex = 164
        '
        '_fmeAux_22
        '
        Me._fmeAux_22.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_22.Controls.Add(Me.cmdLimparAgrupamento)
        Me._fmeAux_22.Controls.Add(Me.cmbAgrupa)
        Me._fmeAux_22.Controls.Add(Me.txtAgrupaRota)
        Me._fmeAux_22.Controls.Add(Me.txtAgrupaNome)
        Me._fmeAux_22.Controls.Add(Me.txtAgrupaZona)
        Me._fmeAux_22.Controls.Add(Me.txtAgrupaLivro)
        Me._fmeAux_22.Controls.Add(Me.txtAgrupaConta)
        Me._fmeAux_22.Controls.Add(Me.cmdLocZlcAgrupa)
        Me._fmeAux_22.Controls.Add(Me._lblAuxi_107)
        Me._fmeAux_22.Controls.Add(Me._lblAuxi_109)
        Me._fmeAux_22.Controls.Add(Me._lblAuxi_108)
        Me._fmeAux_22.Controls.Add(Me._lblAuxi_110)
        Me._fmeAux_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_22, CType(22, Short))
        Me._fmeAux_22.Location = New System.Drawing.Point(4, 88)
        Me._fmeAux_22.Name = "_fmeAux_22"
        Me._fmeAux_22.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_22.Size = New System.Drawing.Size(827, 63)
        Me._fmeAux_22.TabIndex = 151
        Me._fmeAux_22.TabStop = False
        Me._fmeAux_22.Text = "Agrupamento"
        '
        'cmbAgrupa
        '
        Me.cmbAgrupa.BackColor = System.Drawing.SystemColors.Window
        Me.cmbAgrupa.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbAgrupa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAgrupa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAgrupa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbAgrupa.Location = New System.Drawing.Point(378, 13)
        Me.cmbAgrupa.Name = "cmbAgrupa"
        Me.cmbAgrupa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbAgrupa.Size = New System.Drawing.Size(444, 21)
        Me.cmbAgrupa.TabIndex = 160
        '
        'txtAgrupaRota
        '
        Me.txtAgrupaRota.AcceptsReturn = True
        Me.txtAgrupaRota.BackColor = System.Drawing.SystemColors.Control
        Me.txtAgrupaRota.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAgrupaRota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgrupaRota.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAgrupaRota.Location = New System.Drawing.Point(275, 13)
        Me.txtAgrupaRota.MaxLength = 9
        Me.txtAgrupaRota.Name = "txtAgrupaRota"
        Me.txtAgrupaRota.ReadOnly = True
        Me.txtAgrupaRota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAgrupaRota.Size = New System.Drawing.Size(65, 21)
        Me.txtAgrupaRota.TabIndex = 158
        Me.txtAgrupaRota.TabStop = False
        Me.txtAgrupaRota.Tag = "unidb"
        Me.txtAgrupaRota.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAgrupaNome
        '
        Me.txtAgrupaNome.AcceptsReturn = True
        Me.txtAgrupaNome.BackColor = System.Drawing.SystemColors.Control
        Me.txtAgrupaNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAgrupaNome.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgrupaNome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAgrupaNome.Location = New System.Drawing.Point(56, 37)
        Me.txtAgrupaNome.MaxLength = 0
        Me.txtAgrupaNome.Name = "txtAgrupaNome"
        Me.txtAgrupaNome.ReadOnly = True
        Me.txtAgrupaNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAgrupaNome.Size = New System.Drawing.Size(766, 21)
        Me.txtAgrupaNome.TabIndex = 162
        Me.txtAgrupaNome.TabStop = False
        Me.txtAgrupaNome.Tag = "unidb"
        '
        'txtAgrupaZona
        '
        Me.txtAgrupaZona.AcceptsReturn = True
        Me.txtAgrupaZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtAgrupaZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAgrupaZona.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgrupaZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAgrupaZona.Location = New System.Drawing.Point(57, 13)
        Me.txtAgrupaZona.MaxLength = 3
        Me.txtAgrupaZona.Name = "txtAgrupaZona"
        Me.txtAgrupaZona.ReadOnly = True
        Me.txtAgrupaZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAgrupaZona.Size = New System.Drawing.Size(31, 21)
        Me.txtAgrupaZona.TabIndex = 153
        Me.txtAgrupaZona.TabStop = False
        Me.txtAgrupaZona.Tag = "unidb"
        Me.txtAgrupaZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAgrupaLivro
        '
        Me.txtAgrupaLivro.AcceptsReturn = True
        Me.txtAgrupaLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtAgrupaLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAgrupaLivro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgrupaLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAgrupaLivro.Location = New System.Drawing.Point(89, 13)
        Me.txtAgrupaLivro.MaxLength = 2
        Me.txtAgrupaLivro.Name = "txtAgrupaLivro"
        Me.txtAgrupaLivro.ReadOnly = True
        Me.txtAgrupaLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAgrupaLivro.Size = New System.Drawing.Size(25, 21)
        Me.txtAgrupaLivro.TabIndex = 154
        Me.txtAgrupaLivro.TabStop = False
        Me.txtAgrupaLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAgrupaConta
        '
        Me.txtAgrupaConta.AcceptsReturn = True
        Me.txtAgrupaConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtAgrupaConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAgrupaConta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgrupaConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAgrupaConta.Location = New System.Drawing.Point(114, 13)
        Me.txtAgrupaConta.MaxLength = 6
        Me.txtAgrupaConta.Name = "txtAgrupaConta"
        Me.txtAgrupaConta.ReadOnly = True
        Me.txtAgrupaConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAgrupaConta.Size = New System.Drawing.Size(49, 21)
        Me.txtAgrupaConta.TabIndex = 155
        Me.txtAgrupaConta.TabStop = False
        Me.txtAgrupaConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAuxi_107
        '
        Me._lblAuxi_107.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_107.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_107.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_107.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_107, CType(107, Short))
        Me._lblAuxi_107.Location = New System.Drawing.Point(346, 17)
        Me._lblAuxi_107.Name = "_lblAuxi_107"
        Me._lblAuxi_107.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_107.Size = New System.Drawing.Size(40, 13)
        Me._lblAuxi_107.TabIndex = 159
        Me._lblAuxi_107.Text = "Grupo:"
        '
        '_lblAuxi_109
        '
        Me._lblAuxi_109.AutoSize = True
        Me._lblAuxi_109.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_109.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_109.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_109.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_109, CType(109, Short))
        Me._lblAuxi_109.Location = New System.Drawing.Point(245, 17)
        Me._lblAuxi_109.Name = "_lblAuxi_109"
        Me._lblAuxi_109.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_109.Size = New System.Drawing.Size(34, 13)
        Me._lblAuxi_109.TabIndex = 157
        Me._lblAuxi_109.Text = "Rota:"
        '
        '_lblAuxi_108
        '
        Me._lblAuxi_108.AutoSize = True
        Me._lblAuxi_108.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_108.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_108.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_108.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_108, CType(108, Short))
        Me._lblAuxi_108.Location = New System.Drawing.Point(4, 41)
        Me._lblAuxi_108.Name = "_lblAuxi_108"
        Me._lblAuxi_108.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_108.Size = New System.Drawing.Size(38, 13)
        Me._lblAuxi_108.TabIndex = 161
        Me._lblAuxi_108.Text = "Nome:"
        '
        '_lblAuxi_110
        '
        Me._lblAuxi_110.AutoSize = True
        Me._lblAuxi_110.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_110.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_110.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_110.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_110, CType(110, Short))
        Me._lblAuxi_110.Location = New System.Drawing.Point(4, 17)
        Me._lblAuxi_110.Name = "_lblAuxi_110"
        Me._lblAuxi_110.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_110.Size = New System.Drawing.Size(41, 13)
        Me._lblAuxi_110.TabIndex = 152
        Me._lblAuxi_110.Text = "Ident.:"
        '
        '_fmeAux_16
        '
        Me._fmeAux_16.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_16.Controls.Add(Me.txtUfE)
        Me._fmeAux_16.Controls.Add(Me.txtEndE)
        Me._fmeAux_16.Controls.Add(Me.txtCidadeE)
        Me._fmeAux_16.Controls.Add(Me.txtBairroE)
        Me._fmeAux_16.Controls.Add(Me.txtCepE)
        Me._fmeAux_16.Controls.Add(Me.txtDistritoE)
        Me._fmeAux_16.Controls.Add(Me.txtNumeroE)
        Me._fmeAux_16.Controls.Add(Me.cmdBuscaEndCor)
        Me._fmeAux_16.Controls.Add(Me.txtComplementE)
        Me._fmeAux_16.Controls.Add(Me.txtLoteE)
        Me._fmeAux_16.Controls.Add(Me.txtQuadraE)
        Me._fmeAux_16.Controls.Add(Me._lblAuxi_62)
        Me._fmeAux_16.Controls.Add(Me._lblAuxi_66)
        Me._fmeAux_16.Controls.Add(Me._lblAuxi_58)
        Me._fmeAux_16.Controls.Add(Me._lblAuxi_61)
        Me._fmeAux_16.Controls.Add(Me._lblAuxi_59)
        Me._fmeAux_16.Controls.Add(Me._lblAuxi_67)
        Me._fmeAux_16.Controls.Add(Me._lblAuxi_60)
        Me._fmeAux_16.Controls.Add(Me._lblAuxi_65)
        Me._fmeAux_16.Controls.Add(Me._lblAuxi_64)
        Me._fmeAux_16.Controls.Add(Me._lblAuxi_63)
        Me._fmeAux_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_16, CType(16, Short))
        Me._fmeAux_16.Location = New System.Drawing.Point(4, 1)
        Me._fmeAux_16.Name = "_fmeAux_16"
        Me._fmeAux_16.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_16.Size = New System.Drawing.Size(827, 86)
        Me._fmeAux_16.TabIndex = 129
        Me._fmeAux_16.TabStop = False
        Me._fmeAux_16.Text = "Entrega"
        '
        'txtUfE
        '
        Me.txtUfE.AcceptsReturn = True
        Me.txtUfE.BackColor = System.Drawing.SystemColors.Control
        Me.txtUfE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUfE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUfE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUfE.Location = New System.Drawing.Point(696, 14)
        Me.txtUfE.MaxLength = 0
        Me.txtUfE.Name = "txtUfE"
        Me.txtUfE.ReadOnly = True
        Me.txtUfE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUfE.Size = New System.Drawing.Size(25, 21)
        Me.txtUfE.TabIndex = 140
        Me.txtUfE.TabStop = False
        Me.txtUfE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEndE
        '
        Me.txtEndE.AcceptsReturn = True
        Me.txtEndE.BackColor = System.Drawing.SystemColors.Control
        Me.txtEndE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEndE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEndE.Location = New System.Drawing.Point(57, 14)
        Me.txtEndE.MaxLength = 0
        Me.txtEndE.Name = "txtEndE"
        Me.txtEndE.ReadOnly = True
        Me.txtEndE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEndE.Size = New System.Drawing.Size(376, 21)
        Me.txtEndE.TabIndex = 131
        Me.txtEndE.TabStop = False
        '
        'txtCidadeE
        '
        Me.txtCidadeE.AcceptsReturn = True
        Me.txtCidadeE.BackColor = System.Drawing.SystemColors.Control
        Me.txtCidadeE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCidadeE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCidadeE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCidadeE.Location = New System.Drawing.Point(57, 37)
        Me.txtCidadeE.MaxLength = 0
        Me.txtCidadeE.Name = "txtCidadeE"
        Me.txtCidadeE.ReadOnly = True
        Me.txtCidadeE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCidadeE.Size = New System.Drawing.Size(402, 21)
        Me.txtCidadeE.TabIndex = 144
        Me.txtCidadeE.TabStop = False
        '
        'txtBairroE
        '
        Me.txtBairroE.AcceptsReturn = True
        Me.txtBairroE.BackColor = System.Drawing.SystemColors.Control
        Me.txtBairroE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBairroE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBairroE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBairroE.Location = New System.Drawing.Point(57, 60)
        Me.txtBairroE.MaxLength = 0
        Me.txtBairroE.Name = "txtBairroE"
        Me.txtBairroE.ReadOnly = True
        Me.txtBairroE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBairroE.Size = New System.Drawing.Size(402, 21)
        Me.txtBairroE.TabIndex = 148
        Me.txtBairroE.TabStop = False
        '
        'txtCepE
        '
        Me.txtCepE.AcceptsReturn = True
        Me.txtCepE.BackColor = System.Drawing.SystemColors.Control
        Me.txtCepE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCepE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCepE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCepE.Location = New System.Drawing.Point(749, 14)
        Me.txtCepE.MaxLength = 0
        Me.txtCepE.Name = "txtCepE"
        Me.txtCepE.ReadOnly = True
        Me.txtCepE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCepE.Size = New System.Drawing.Size(73, 21)
        Me.txtCepE.TabIndex = 142
        Me.txtCepE.TabStop = False
        Me.txtCepE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDistritoE
        '
        Me.txtDistritoE.AcceptsReturn = True
        Me.txtDistritoE.BackColor = System.Drawing.SystemColors.Control
        Me.txtDistritoE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDistritoE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDistritoE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDistritoE.Location = New System.Drawing.Point(503, 37)
        Me.txtDistritoE.MaxLength = 0
        Me.txtDistritoE.Name = "txtDistritoE"
        Me.txtDistritoE.ReadOnly = True
        Me.txtDistritoE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDistritoE.Size = New System.Drawing.Size(319, 21)
        Me.txtDistritoE.TabIndex = 146
        Me.txtDistritoE.TabStop = False
        '
        'txtNumeroE
        '
        Me.txtNumeroE.AcceptsReturn = True
        Me.txtNumeroE.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumeroE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumeroE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumeroE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumeroE.Location = New System.Drawing.Point(503, 14)
        Me.txtNumeroE.MaxLength = 10
        Me.txtNumeroE.Name = "txtNumeroE"
        Me.txtNumeroE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumeroE.Size = New System.Drawing.Size(33, 21)
        Me.txtNumeroE.TabIndex = 134
        Me.txtNumeroE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdBuscaEndCor
        '
        Me.cmdBuscaEndCor.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscaEndCor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBuscaEndCor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBuscaEndCor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscaEndCor.Image = CType(resources.GetObject("cmdBuscaEndCor.Image"), System.Drawing.Image)
        Me.cmdBuscaEndCor.Location = New System.Drawing.Point(434, 11)
        Me.cmdBuscaEndCor.Name = "cmdBuscaEndCor"
        Me.cmdBuscaEndCor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBuscaEndCor.Size = New System.Drawing.Size(26, 25)
        Me.cmdBuscaEndCor.TabIndex = 132
        Me.cmdBuscaEndCor.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBuscaEndCor.UseVisualStyleBackColor = False
        '
        'txtComplementE
        '
        Me.txtComplementE.AcceptsReturn = True
        Me.txtComplementE.BackColor = System.Drawing.SystemColors.Window
        Me.txtComplementE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComplementE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComplementE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComplementE.Location = New System.Drawing.Point(503, 60)
        Me.txtComplementE.MaxLength = 100
        Me.txtComplementE.Name = "txtComplementE"
        Me.txtComplementE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComplementE.Size = New System.Drawing.Size(319, 21)
        Me.txtComplementE.TabIndex = 150
        '
        'txtLoteE
        '
        Me.txtLoteE.AcceptsReturn = True
        Me.txtLoteE.BackColor = System.Drawing.SystemColors.Window
        Me.txtLoteE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLoteE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoteE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLoteE.Location = New System.Drawing.Point(565, 14)
        Me.txtLoteE.MaxLength = 6
        Me.txtLoteE.Name = "txtLoteE"
        Me.txtLoteE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoteE.Size = New System.Drawing.Size(33, 21)
        Me.txtLoteE.TabIndex = 136
        Me.txtLoteE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtQuadraE
        '
        Me.txtQuadraE.AcceptsReturn = True
        Me.txtQuadraE.BackColor = System.Drawing.SystemColors.Window
        Me.txtQuadraE.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQuadraE.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuadraE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQuadraE.Location = New System.Drawing.Point(643, 14)
        Me.txtQuadraE.MaxLength = 6
        Me.txtQuadraE.Name = "txtQuadraE"
        Me.txtQuadraE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQuadraE.Size = New System.Drawing.Size(33, 21)
        Me.txtQuadraE.TabIndex = 138
        Me.txtQuadraE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAuxi_62
        '
        Me._lblAuxi_62.AutoSize = True
        Me._lblAuxi_62.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_62.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_62.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_62.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_62, CType(62, Short))
        Me._lblAuxi_62.Location = New System.Drawing.Point(463, 18)
        Me._lblAuxi_62.Name = "_lblAuxi_62"
        Me._lblAuxi_62.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_62.Size = New System.Drawing.Size(23, 13)
        Me._lblAuxi_62.TabIndex = 133
        Me._lblAuxi_62.Text = "Nº:"
        '
        '_lblAuxi_66
        '
        Me._lblAuxi_66.AutoSize = True
        Me._lblAuxi_66.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_66.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_66.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_66.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_66, CType(66, Short))
        Me._lblAuxi_66.Location = New System.Drawing.Point(678, 18)
        Me._lblAuxi_66.Name = "_lblAuxi_66"
        Me._lblAuxi_66.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_66.Size = New System.Drawing.Size(24, 13)
        Me._lblAuxi_66.TabIndex = 139
        Me._lblAuxi_66.Text = "UF:"
        '
        '_lblAuxi_58
        '
        Me._lblAuxi_58.AutoSize = True
        Me._lblAuxi_58.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_58.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_58.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_58.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_58, CType(58, Short))
        Me._lblAuxi_58.Location = New System.Drawing.Point(4, 18)
        Me._lblAuxi_58.Name = "_lblAuxi_58"
        Me._lblAuxi_58.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_58.Size = New System.Drawing.Size(30, 13)
        Me._lblAuxi_58.TabIndex = 130
        Me._lblAuxi_58.Text = "Rua:"
        '
        '_lblAuxi_61
        '
        Me._lblAuxi_61.AutoSize = True
        Me._lblAuxi_61.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_61.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_61.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_61.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_61, CType(61, Short))
        Me._lblAuxi_61.Location = New System.Drawing.Point(4, 41)
        Me._lblAuxi_61.Name = "_lblAuxi_61"
        Me._lblAuxi_61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_61.Size = New System.Drawing.Size(54, 13)
        Me._lblAuxi_61.TabIndex = 143
        Me._lblAuxi_61.Text = "Município:"
        '
        '_lblAuxi_59
        '
        Me._lblAuxi_59.AutoSize = True
        Me._lblAuxi_59.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_59.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_59.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_59.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_59, CType(59, Short))
        Me._lblAuxi_59.Location = New System.Drawing.Point(4, 64)
        Me._lblAuxi_59.Name = "_lblAuxi_59"
        Me._lblAuxi_59.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_59.Size = New System.Drawing.Size(39, 13)
        Me._lblAuxi_59.TabIndex = 147
        Me._lblAuxi_59.Text = "Bairro:"
        '
        '_lblAuxi_67
        '
        Me._lblAuxi_67.AutoSize = True
        Me._lblAuxi_67.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_67.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_67.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_67.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_67, CType(67, Short))
        Me._lblAuxi_67.Location = New System.Drawing.Point(725, 18)
        Me._lblAuxi_67.Name = "_lblAuxi_67"
        Me._lblAuxi_67.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_67.Size = New System.Drawing.Size(30, 13)
        Me._lblAuxi_67.TabIndex = 141
        Me._lblAuxi_67.Text = "CEP:"
        '
        '_lblAuxi_60
        '
        Me._lblAuxi_60.AutoSize = True
        Me._lblAuxi_60.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_60.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_60.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_60.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_60, CType(60, Short))
        Me._lblAuxi_60.Location = New System.Drawing.Point(463, 41)
        Me._lblAuxi_60.Name = "_lblAuxi_60"
        Me._lblAuxi_60.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_60.Size = New System.Drawing.Size(45, 13)
        Me._lblAuxi_60.TabIndex = 145
        Me._lblAuxi_60.Text = "Distrito:"
        '
        '_lblAuxi_65
        '
        Me._lblAuxi_65.AutoSize = True
        Me._lblAuxi_65.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_65.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_65.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_65.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAuxi.SetIndex(Me._lblAuxi_65, CType(65, Short))
        Me._lblAuxi_65.Location = New System.Drawing.Point(463, 64)
        Me._lblAuxi_65.Name = "_lblAuxi_65"
        Me._lblAuxi_65.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_65.Size = New System.Drawing.Size(44, 13)
        Me._lblAuxi_65.TabIndex = 149
        Me._lblAuxi_65.Text = "Compl.:"
        '
        '_lblAuxi_64
        '
        Me._lblAuxi_64.AutoSize = True
        Me._lblAuxi_64.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_64.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_64.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_64.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_64, CType(64, Short))
        Me._lblAuxi_64.Location = New System.Drawing.Point(602, 18)
        Me._lblAuxi_64.Name = "_lblAuxi_64"
        Me._lblAuxi_64.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_64.Size = New System.Drawing.Size(47, 13)
        Me._lblAuxi_64.TabIndex = 137
        Me._lblAuxi_64.Text = "Quadra:"
        '
        '_lblAuxi_63
        '
        Me._lblAuxi_63.AutoSize = True
        Me._lblAuxi_63.BackColor = System.Drawing.SystemColors.Control
        Me._lblAuxi_63.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAuxi_63.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAuxi_63.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAuxi.SetIndex(Me._lblAuxi_63, CType(63, Short))
        Me._lblAuxi_63.Location = New System.Drawing.Point(539, 18)
        Me._lblAuxi_63.Name = "_lblAuxi_63"
        Me._lblAuxi_63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAuxi_63.Size = New System.Drawing.Size(32, 13)
        Me._lblAuxi_63.TabIndex = 135
        Me._lblAuxi_63.Text = "Lote:"
        '
        '_SSTab1_TabPage3
        '
        Me._SSTab1_TabPage3.Controls.Add(Me.fmeAuxAH)
        Me._SSTab1_TabPage3.Controls.Add(Me.fmeAuxAC)
        Me._SSTab1_TabPage3.Controls.Add(Me.fmeAuxB)
        Me._SSTab1_TabPage3.Controls.Add(Me._fmeAux_0)
        Me._SSTab1_TabPage3.Controls.Add(Me._fmeAux_1)
        Me._SSTab1_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage3.Name = "_SSTab1_TabPage3"
        Me._SSTab1_TabPage3.Size = New System.Drawing.Size(828, 249)
        Me._SSTab1_TabPage3.TabIndex = 3
        Me._SSTab1_TabPage3.Text = "Medição"
        '
        'fmeAuxAH
        '
        Me.fmeAuxAH.BackColor = System.Drawing.SystemColors.Control
        Me.fmeAuxAH.Controls.Add(Me.txtGAHConstkWP)
        Me.fmeAuxAH.Controls.Add(Me.txtGAHConstkWhP)
        Me.fmeAuxAH.Controls.Add(Me.txtGAHConstkWhFP)
        Me.fmeAuxAH.Controls.Add(Me.txtGAHConstkWFP)
        Me.fmeAuxAH.Controls.Add(Me.txtGAHConstkVArhFP)
        Me.fmeAuxAH.Controls.Add(Me.txtGAHConstkVArhP)
        Me.fmeAuxAH.Controls.Add(Me._lblAuxi_88)
        Me.fmeAuxAH.Controls.Add(Me._lblAuxi_86)
        Me.fmeAuxAH.Controls.Add(Me._lblAuxi_87)
        Me.fmeAuxAH.Controls.Add(Me._lblAuxi_89)
        Me.fmeAuxAH.Controls.Add(Me._lblAuxi_91)
        Me.fmeAuxAH.Controls.Add(Me._lblAuxi_90)
        Me.fmeAuxAH.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeAuxAH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAuxAH.Location = New System.Drawing.Point(4, 155)
        Me.fmeAuxAH.Name = "fmeAuxAH"
        Me.fmeAuxAH.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeAuxAH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeAuxAH.Size = New System.Drawing.Size(827, 64)
        Me.fmeAuxAH.TabIndex = 227
        Me.fmeAuxAH.TabStop = False
        Me.fmeAuxAH.Text = "Constantes"
        '
        'txtGAHConstkWP
        '
        Me.txtGAHConstkWP.AcceptsReturn = True
        Me.txtGAHConstkWP.BackColor = System.Drawing.SystemColors.Control
        Me.txtGAHConstkWP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGAHConstkWP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGAHConstkWP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGAHConstkWP.Location = New System.Drawing.Point(381, 13)
        Me.txtGAHConstkWP.MaxLength = 0
        Me.txtGAHConstkWP.Name = "txtGAHConstkWP"
        Me.txtGAHConstkWP.ReadOnly = True
        Me.txtGAHConstkWP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGAHConstkWP.Size = New System.Drawing.Size(97, 21)
        Me.txtGAHConstkWP.TabIndex = 231
        Me.txtGAHConstkWP.TabStop = False
        Me.txtGAHConstkWP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGAHConstkWhP
        '
        Me.txtGAHConstkWhP.AcceptsReturn = True
        Me.txtGAHConstkWhP.BackColor = System.Drawing.SystemColors.Control
        Me.txtGAHConstkWhP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGAHConstkWhP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGAHConstkWhP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGAHConstkWhP.Location = New System.Drawing.Point(75, 13)
        Me.txtGAHConstkWhP.MaxLength = 0
        Me.txtGAHConstkWhP.Name = "txtGAHConstkWhP"
        Me.txtGAHConstkWhP.ReadOnly = True
        Me.txtGAHConstkWhP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGAHConstkWhP.Size = New System.Drawing.Size(97, 21)
        Me.txtGAHConstkWhP.TabIndex = 229
        Me.txtGAHConstkWhP.TabStop = False
        Me.txtGAHConstkWhP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGAHConstkWhFP
        '
        Me.txtGAHConstkWhFP.AcceptsReturn = True
        Me.txtGAHConstkWhFP.BackColor = System.Drawing.SystemColors.Control
        Me.txtGAHConstkWhFP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGAHConstkWhFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGAHConstkWhFP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGAHConstkWhFP.Location = New System.Drawing.Point(75, 36)
        Me.txtGAHConstkWhFP.MaxLength = 0
        Me.txtGAHConstkWhFP.Name = "txtGAHConstkWhFP"
        Me.txtGAHConstkWhFP.ReadOnly = True
        Me.txtGAHConstkWhFP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGAHConstkWhFP.Size = New System.Drawing.Size(97, 21)
        Me.txtGAHConstkWhFP.TabIndex = 235
        Me.txtGAHConstkWhFP.TabStop = False
        Me.txtGAHConstkWhFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGAHConstkWFP
        '
        Me.txtGAHConstkWFP.AcceptsReturn = True
        Me.txtGAHConstkWFP.BackColor = System.Drawing.SystemColors.Control
        Me.txtGAHConstkWFP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGAHConstkWFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGAHConstkWFP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGAHConstkWFP.Location = New System.Drawing.Point(381, 36)
        Me.txtGAHConstkWFP.MaxLength = 0
        Me.txtGAHConstkWFP.Name = "txtGAHConstkWFP"
        Me.txtGAHConstkWFP.ReadOnly = True
        Me.txtGAHConstkWFP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGAHConstkWFP.Size = New System.Drawing.Size(97, 21)
        Me.txtGAHConstkWFP.TabIndex = 237
        Me.txtGAHConstkWFP.TabStop = False
        Me.txtGAHConstkWFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGAHConstkVArhFP
        '
        Me.txtGAHConstkVArhFP.AcceptsReturn = True
        Me.txtGAHConstkVArhFP.BackColor = System.Drawing.SystemColors.Control
        Me.txtGAHConstkVArhFP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGAHConstkVArhFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGAHConstkVArhFP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGAHConstkVArhFP.Location = New System.Drawing.Point(666, 36)
        Me.txtGAHConstkVArhFP.MaxLength = 0
        Me.txtGAHConstkVArhFP.Name = "txtGAHConstkVArhFP"
        Me.txtGAHConstkVArhFP.ReadOnly = True
        Me.txtGAHConstkVArhFP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGAHConstkVArhFP.Size = New System.Drawing.Size(97, 21)
        Me.txtGAHConstkVArhFP.TabIndex = 239
        Me.txtGAHConstkVArhFP.TabStop = False
        Me.txtGAHConstkVArhFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGAHConstkVArhP
        '
        Me.txtGAHConstkVArhP.AcceptsReturn = True
        Me.txtGAHConstkVArhP.BackColor = System.Drawing.SystemColors.Control
        Me.txtGAHConstkVArhP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGAHConstkVArhP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGAHConstkVArhP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGAHConstkVArhP.Location = New System.Drawing.Point(666, 13)
        Me.txtGAHConstkVArhP.MaxLength = 0
        Me.txtGAHConstkVArhP.Name = "txtGAHConstkVArhP"
        Me.txtGAHConstkVArhP.ReadOnly = True
        Me.txtGAHConstkVArhP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGAHConstkVArhP.Size = New System.Drawing.Size(97, 21)
        Me.txtGAHConstkVArhP.TabIndex = 233
        Me.txtGAHConstkVArhP.TabStop = False
    End Sub

End Class
