Partial Class frmVerifContaGBNovo
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVerifContaGBNovo))
        Me.rbt_Faturamento_Normal_Por_Selecao_Rota.BackColor = System.Drawing.SystemColors.Control
        Me.rbt_Faturamento_Normal_Por_Selecao_Rota.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbt_Faturamento_Normal_Por_Selecao_Rota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbt_Faturamento_Normal_Por_Selecao_Rota.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbt_Faturamento_Normal_Por_Selecao_Rota.Location = New System.Drawing.Point(6, 65)
        Me.rbt_Faturamento_Normal_Por_Selecao_Rota.Name = "rbt_Faturamento_Normal_Por_Selecao_Rota"
        Me.rbt_Faturamento_Normal_Por_Selecao_Rota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbt_Faturamento_Normal_Por_Selecao_Rota.Size = New System.Drawing.Size(93, 17)
        Me.rbt_Faturamento_Normal_Por_Selecao_Rota.TabIndex = 1
        Me.rbt_Faturamento_Normal_Por_Selecao_Rota.Text = "Por Sel. Rotas"
        Me.rbt_Faturamento_Normal_Por_Selecao_Rota.UseVisualStyleBackColor = False
        Me.rbt_Faturamento_Normal_Por_Selecao_Rota.Visible = False
        '
        'rbt_Faturamento_Normal_Individual
        '
        Me.rbt_Faturamento_Normal_Individual.AutoSize = True
        Me.rbt_Faturamento_Normal_Individual.BackColor = System.Drawing.SystemColors.Control
        Me.rbt_Faturamento_Normal_Individual.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbt_Faturamento_Normal_Individual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbt_Faturamento_Normal_Individual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbt_Faturamento_Normal_Individual.Location = New System.Drawing.Point(6, 42)
        Me.rbt_Faturamento_Normal_Individual.Name = "rbt_Faturamento_Normal_Individual"
        Me.rbt_Faturamento_Normal_Individual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbt_Faturamento_Normal_Individual.Size = New System.Drawing.Size(71, 17)
        Me.rbt_Faturamento_Normal_Individual.TabIndex = 2
        Me.rbt_Faturamento_Normal_Individual.Text = "Individual"
        Me.rbt_Faturamento_Normal_Individual.UseVisualStyleBackColor = False
        '
        'rbt_Faturamento_Normal_Por_Rota
        '
        Me.rbt_Faturamento_Normal_Por_Rota.AutoSize = True
        Me.rbt_Faturamento_Normal_Por_Rota.BackColor = System.Drawing.SystemColors.Control
        Me.rbt_Faturamento_Normal_Por_Rota.Checked = True
        Me.rbt_Faturamento_Normal_Por_Rota.Cursor = System.Windows.Forms.Cursors.Default
        Me.rbt_Faturamento_Normal_Por_Rota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbt_Faturamento_Normal_Por_Rota.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbt_Faturamento_Normal_Por_Rota.Location = New System.Drawing.Point(6, 20)
        Me.rbt_Faturamento_Normal_Por_Rota.Name = "rbt_Faturamento_Normal_Por_Rota"
        Me.rbt_Faturamento_Normal_Por_Rota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbt_Faturamento_Normal_Por_Rota.Size = New System.Drawing.Size(67, 17)
        Me.rbt_Faturamento_Normal_Por_Rota.TabIndex = 0
        Me.rbt_Faturamento_Normal_Por_Rota.TabStop = True
        Me.rbt_Faturamento_Normal_Por_Rota.Text = "Por Rota"
        Me.rbt_Faturamento_Normal_Por_Rota.UseVisualStyleBackColor = False
        '
        'gbx_Faturamento_Normal_Total_Quantidade_Leituras
        '
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.BackColor = System.Drawing.SystemColors.Control
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.txt_Faturamento_Normal_Total_Consumidores_Cortados)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.txt_Faturamento_Normal_Total_Efetivos_Geral)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.txt_Faturamento_Normal_Total_Leituras_Geral)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.txt_Faturamento_Normal_Total_Consumidores_Geral)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.txt_Faturamento_Normal_Total_Leituras_Cortados)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.txt_Faturamento_Normal_Total_Efetivos_Cortados)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.txt_Faturamento_Normal_Total_Efetivos_Desligados)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.txt_Faturamento_Normal_Total_Leituras_Desligados)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.txt_Faturamento_Normal_Total_Consumidores_Desligados)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.txt_Faturamento_Normal_Total_Consumidores_Ligados)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.txt_Faturamento_Normal_Total_Leituras_Ligados)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.txt_Faturamento_Normal_Total_Efetivos_Ligados)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.lbl_Faturamento_Normal_Total_Cortados)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.lbl_Faturamento_Normal_Total_Geral)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.lbl_Faturamento_Normal_Total_Desligados)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.lbl_Faturamento_Normal_Total_Ligados)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.lbl_Faturamento_Normal_Total_Consumidores)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.lbl_Faturamento_Normal_Total_Leituras)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Controls.Add(Me.lbl_Faturamento_Normal_Total_Efetivos)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Location = New System.Drawing.Point(16, 252)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Name = "gbx_Faturamento_Normal_Total_Quantidade_Leituras"
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Padding = New System.Windows.Forms.Padding(0)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Size = New System.Drawing.Size(334, 107)
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.TabIndex = 4
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.TabStop = False
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.Text = "Total"
        '
        'txt_Faturamento_Normal_Total_Consumidores_Cortados
        '
        Me.txt_Faturamento_Normal_Total_Consumidores_Cortados.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Total_Consumidores_Cortados.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Faturamento_Normal_Total_Consumidores_Cortados.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Total_Consumidores_Cortados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Total_Consumidores_Cortados.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Total_Consumidores_Cortados.Location = New System.Drawing.Point(194, 32)
        Me.txt_Faturamento_Normal_Total_Consumidores_Cortados.MaxLength = 0
        Me.txt_Faturamento_Normal_Total_Consumidores_Cortados.Name = "txt_Faturamento_Normal_Total_Consumidores_Cortado" & _
            "s"
        Me.txt_Faturamento_Normal_Total_Consumidores_Cortados.ReadOnly = True
        Me.txt_Faturamento_Normal_Total_Consumidores_Cortados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Total_Consumidores_Cortados.Size = New System.Drawing.Size(64, 21)
        Me.txt_Faturamento_Normal_Total_Consumidores_Cortados.TabIndex = 7
        Me.txt_Faturamento_Normal_Total_Consumidores_Cortados.TabStop = False
        Me.txt_Faturamento_Normal_Total_Consumidores_Cortados.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Faturamento_Normal_Total_Efetivos_Geral
        '
        Me.txt_Faturamento_Normal_Total_Efetivos_Geral.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Total_Efetivos_Geral.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Faturamento_Normal_Total_Efetivos_Geral.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Total_Efetivos_Geral.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Total_Efetivos_Geral.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Total_Efetivos_Geral.Location = New System.Drawing.Point(260, 80)
        Me.txt_Faturamento_Normal_Total_Efetivos_Geral.MaxLength = 0
        Me.txt_Faturamento_Normal_Total_Efetivos_Geral.Name = "txt_Faturamento_Normal_Total_Efetivos_Geral"
        Me.txt_Faturamento_Normal_Total_Efetivos_Geral.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Total_Efetivos_Geral.Size = New System.Drawing.Size(64, 21)
        Me.txt_Faturamento_Normal_Total_Efetivos_Geral.TabIndex = 18
        Me.txt_Faturamento_Normal_Total_Efetivos_Geral.TabStop = False
        Me.txt_Faturamento_Normal_Total_Efetivos_Geral.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Faturamento_Normal_Total_Leituras_Geral
        '
        Me.txt_Faturamento_Normal_Total_Leituras_Geral.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Total_Leituras_Geral.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Faturamento_Normal_Total_Leituras_Geral.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Total_Leituras_Geral.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Total_Leituras_Geral.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Total_Leituras_Geral.Location = New System.Drawing.Point(260, 56)
        Me.txt_Faturamento_Normal_Total_Leituras_Geral.MaxLength = 0
        Me.txt_Faturamento_Normal_Total_Leituras_Geral.Name = "txt_Faturamento_Normal_Total_Leituras_Geral"
        Me.txt_Faturamento_Normal_Total_Leituras_Geral.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Total_Leituras_Geral.Size = New System.Drawing.Size(64, 21)
        Me.txt_Faturamento_Normal_Total_Leituras_Geral.TabIndex = 13
        Me.txt_Faturamento_Normal_Total_Leituras_Geral.TabStop = False
        Me.txt_Faturamento_Normal_Total_Leituras_Geral.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Faturamento_Normal_Total_Consumidores_Geral
        '
        Me.txt_Faturamento_Normal_Total_Consumidores_Geral.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Total_Consumidores_Geral.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Faturamento_Normal_Total_Consumidores_Geral.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Total_Consumidores_Geral.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Total_Consumidores_Geral.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Total_Consumidores_Geral.Location = New System.Drawing.Point(260, 32)
        Me.txt_Faturamento_Normal_Total_Consumidores_Geral.MaxLength = 0
        Me.txt_Faturamento_Normal_Total_Consumidores_Geral.Name = "txt_Faturamento_Normal_Total_Consumidores_Geral"
        Me.txt_Faturamento_Normal_Total_Consumidores_Geral.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Total_Consumidores_Geral.Size = New System.Drawing.Size(64, 21)
        Me.txt_Faturamento_Normal_Total_Consumidores_Geral.TabIndex = 8
        Me.txt_Faturamento_Normal_Total_Consumidores_Geral.TabStop = False
        Me.txt_Faturamento_Normal_Total_Consumidores_Geral.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Faturamento_Normal_Total_Leituras_Cortados
        '
        Me.txt_Faturamento_Normal_Total_Leituras_Cortados.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Total_Leituras_Cortados.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Faturamento_Normal_Total_Leituras_Cortados.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Total_Leituras_Cortados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Total_Leituras_Cortados.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Total_Leituras_Cortados.Location = New System.Drawing.Point(194, 56)
        Me.txt_Faturamento_Normal_Total_Leituras_Cortados.MaxLength = 0
        Me.txt_Faturamento_Normal_Total_Leituras_Cortados.Name = "txt_Faturamento_Normal_Total_Leituras_Cortados"
        Me.txt_Faturamento_Normal_Total_Leituras_Cortados.ReadOnly = True
        Me.txt_Faturamento_Normal_Total_Leituras_Cortados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Total_Leituras_Cortados.Size = New System.Drawing.Size(64, 21)
        Me.txt_Faturamento_Normal_Total_Leituras_Cortados.TabIndex = 12
        Me.txt_Faturamento_Normal_Total_Leituras_Cortados.TabStop = False
        Me.txt_Faturamento_Normal_Total_Leituras_Cortados.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Faturamento_Normal_Total_Efetivos_Cortados
        '
        Me.txt_Faturamento_Normal_Total_Efetivos_Cortados.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Total_Efetivos_Cortados.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Faturamento_Normal_Total_Efetivos_Cortados.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Total_Efetivos_Cortados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Total_Efetivos_Cortados.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Total_Efetivos_Cortados.Location = New System.Drawing.Point(194, 80)
        Me.txt_Faturamento_Normal_Total_Efetivos_Cortados.MaxLength = 0
        Me.txt_Faturamento_Normal_Total_Efetivos_Cortados.Name = "txt_Faturamento_Normal_Total_Efetivos_Cortados"
        Me.txt_Faturamento_Normal_Total_Efetivos_Cortados.ReadOnly = True
        Me.txt_Faturamento_Normal_Total_Efetivos_Cortados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Total_Efetivos_Cortados.Size = New System.Drawing.Size(64, 21)
        Me.txt_Faturamento_Normal_Total_Efetivos_Cortados.TabIndex = 17
        Me.txt_Faturamento_Normal_Total_Efetivos_Cortados.TabStop = False
        Me.txt_Faturamento_Normal_Total_Efetivos_Cortados.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Faturamento_Normal_Total_Efetivos_Desligados
        '
        Me.txt_Faturamento_Normal_Total_Efetivos_Desligados.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Total_Efetivos_Desligados.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Faturamento_Normal_Total_Efetivos_Desligados.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Total_Efetivos_Desligados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Total_Efetivos_Desligados.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Total_Efetivos_Desligados.Location = New System.Drawing.Point(128, 80)
        Me.txt_Faturamento_Normal_Total_Efetivos_Desligados.MaxLength = 0
        Me.txt_Faturamento_Normal_Total_Efetivos_Desligados.Name = "txt_Faturamento_Normal_Total_Efetivos_Desligados"
        Me.txt_Faturamento_Normal_Total_Efetivos_Desligados.ReadOnly = True
        Me.txt_Faturamento_Normal_Total_Efetivos_Desligados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Total_Efetivos_Desligados.Size = New System.Drawing.Size(64, 21)
        Me.txt_Faturamento_Normal_Total_Efetivos_Desligados.TabIndex = 16
        Me.txt_Faturamento_Normal_Total_Efetivos_Desligados.TabStop = False
        Me.txt_Faturamento_Normal_Total_Efetivos_Desligados.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Faturamento_Normal_Total_Leituras_Desligados
        '
        Me.txt_Faturamento_Normal_Total_Leituras_Desligados.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Total_Leituras_Desligados.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Faturamento_Normal_Total_Leituras_Desligados.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Total_Leituras_Desligados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Total_Leituras_Desligados.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Total_Leituras_Desligados.Location = New System.Drawing.Point(128, 56)
        Me.txt_Faturamento_Normal_Total_Leituras_Desligados.MaxLength = 0
        Me.txt_Faturamento_Normal_Total_Leituras_Desligados.Name = "txt_Faturamento_Normal_Total_Leituras_Desligados"
        Me.txt_Faturamento_Normal_Total_Leituras_Desligados.ReadOnly = True
        Me.txt_Faturamento_Normal_Total_Leituras_Desligados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Total_Leituras_Desligados.Size = New System.Drawing.Size(64, 21)
        Me.txt_Faturamento_Normal_Total_Leituras_Desligados.TabIndex = 11
        Me.txt_Faturamento_Normal_Total_Leituras_Desligados.TabStop = False
        Me.txt_Faturamento_Normal_Total_Leituras_Desligados.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Faturamento_Normal_Total_Consumidores_Desligados
        '
        Me.txt_Faturamento_Normal_Total_Consumidores_Desligados.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Total_Consumidores_Desligados.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Faturamento_Normal_Total_Consumidores_Desligados.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Total_Consumidores_Desligados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Total_Consumidores_Desligados.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Total_Consumidores_Desligados.Location = New System.Drawing.Point(128, 32)
        Me.txt_Faturamento_Normal_Total_Consumidores_Desligados.MaxLength = 0
        Me.txt_Faturamento_Normal_Total_Consumidores_Desligados.Name = "txt_Faturamento_Normal_Total_Consumidores_Deslig" & _
            "ados"
        Me.txt_Faturamento_Normal_Total_Consumidores_Desligados.ReadOnly = True
        Me.txt_Faturamento_Normal_Total_Consumidores_Desligados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Total_Consumidores_Desligados.Size = New System.Drawing.Size(64, 21)
        Me.txt_Faturamento_Normal_Total_Consumidores_Desligados.TabIndex = 6
        Me.txt_Faturamento_Normal_Total_Consumidores_Desligados.TabStop = False
        Me.txt_Faturamento_Normal_Total_Consumidores_Desligados.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Faturamento_Normal_Total_Consumidores_Ligados
        '
        Me.txt_Faturamento_Normal_Total_Consumidores_Ligados.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Total_Consumidores_Ligados.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Faturamento_Normal_Total_Consumidores_Ligados.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Total_Consumidores_Ligados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Total_Consumidores_Ligados.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Total_Consumidores_Ligados.Location = New System.Drawing.Point(60, 32)
        Me.txt_Faturamento_Normal_Total_Consumidores_Ligados.MaxLength = 0
        Me.txt_Faturamento_Normal_Total_Consumidores_Ligados.Name = "txt_Faturamento_Normal_Total_Consumidores_Ligado" & _
            "s"
        Me.txt_Faturamento_Normal_Total_Consumidores_Ligados.ReadOnly = True
        Me.txt_Faturamento_Normal_Total_Consumidores_Ligados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Total_Consumidores_Ligados.Size = New System.Drawing.Size(64, 21)
        Me.txt_Faturamento_Normal_Total_Consumidores_Ligados.TabIndex = 5
        Me.txt_Faturamento_Normal_Total_Consumidores_Ligados.TabStop = False
        Me.txt_Faturamento_Normal_Total_Consumidores_Ligados.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Faturamento_Normal_Total_Leituras_Ligados
        '
        Me.txt_Faturamento_Normal_Total_Leituras_Ligados.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Total_Leituras_Ligados.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Faturamento_Normal_Total_Leituras_Ligados.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Total_Leituras_Ligados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Total_Leituras_Ligados.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Total_Leituras_Ligados.Location = New System.Drawing.Point(60, 56)
        Me.txt_Faturamento_Normal_Total_Leituras_Ligados.MaxLength = 0
        Me.txt_Faturamento_Normal_Total_Leituras_Ligados.Name = "txt_Faturamento_Normal_Total_Leituras_Ligados"
        Me.txt_Faturamento_Normal_Total_Leituras_Ligados.ReadOnly = True
        Me.txt_Faturamento_Normal_Total_Leituras_Ligados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Total_Leituras_Ligados.Size = New System.Drawing.Size(64, 21)
        Me.txt_Faturamento_Normal_Total_Leituras_Ligados.TabIndex = 10
        Me.txt_Faturamento_Normal_Total_Leituras_Ligados.TabStop = False
        Me.txt_Faturamento_Normal_Total_Leituras_Ligados.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Faturamento_Normal_Total_Efetivos_Ligados
        '
        Me.txt_Faturamento_Normal_Total_Efetivos_Ligados.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Total_Efetivos_Ligados.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Faturamento_Normal_Total_Efetivos_Ligados.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Total_Efetivos_Ligados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Total_Efetivos_Ligados.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Total_Efetivos_Ligados.Location = New System.Drawing.Point(60, 80)
        Me.txt_Faturamento_Normal_Total_Efetivos_Ligados.MaxLength = 0
        Me.txt_Faturamento_Normal_Total_Efetivos_Ligados.Name = "txt_Faturamento_Normal_Total_Efetivos_Ligados"
        Me.txt_Faturamento_Normal_Total_Efetivos_Ligados.ReadOnly = True
        Me.txt_Faturamento_Normal_Total_Efetivos_Ligados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Total_Efetivos_Ligados.Size = New System.Drawing.Size(64, 21)
        Me.txt_Faturamento_Normal_Total_Efetivos_Ligados.TabIndex = 15
        Me.txt_Faturamento_Normal_Total_Efetivos_Ligados.TabStop = False
        Me.txt_Faturamento_Normal_Total_Efetivos_Ligados.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_Faturamento_Normal_Total_Cortados
        '
        Me.lbl_Faturamento_Normal_Total_Cortados.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Total_Cortados.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Total_Cortados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Total_Cortados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Total_Cortados.Location = New System.Drawing.Point(194, 16)
        Me.lbl_Faturamento_Normal_Total_Cortados.Name = "lbl_Faturamento_Normal_Total_Cortados"
        Me.lbl_Faturamento_Normal_Total_Cortados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Total_Cortados.Size = New System.Drawing.Size(64, 13)
        Me.lbl_Faturamento_Normal_Total_Cortados.TabIndex = 2
        Me.lbl_Faturamento_Normal_Total_Cortados.Text = "Cortados"
        Me.lbl_Faturamento_Normal_Total_Cortados.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbl_Faturamento_Normal_Total_Geral
        '
        Me.lbl_Faturamento_Normal_Total_Geral.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Total_Geral.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Total_Geral.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Total_Geral.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Total_Geral.Location = New System.Drawing.Point(260, 16)
        Me.lbl_Faturamento_Normal_Total_Geral.Name = "lbl_Faturamento_Normal_Total_Geral"
        Me.lbl_Faturamento_Normal_Total_Geral.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Total_Geral.Size = New System.Drawing.Size(64, 13)
        Me.lbl_Faturamento_Normal_Total_Geral.TabIndex = 3
        Me.lbl_Faturamento_Normal_Total_Geral.Text = "Total"
        Me.lbl_Faturamento_Normal_Total_Geral.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbl_Faturamento_Normal_Total_Desligados
        '
        Me.lbl_Faturamento_Normal_Total_Desligados.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Total_Desligados.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Total_Desligados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Total_Desligados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Total_Desligados.Location = New System.Drawing.Point(128, 16)
        Me.lbl_Faturamento_Normal_Total_Desligados.Name = "lbl_Faturamento_Normal_Total_Desligados"
        Me.lbl_Faturamento_Normal_Total_Desligados.Size = New System.Drawing.Size(64, 13)
        Me.lbl_Faturamento_Normal_Total_Desligados.TabIndex = 1
        Me.lbl_Faturamento_Normal_Total_Desligados.Text = "Deslig."
        Me.lbl_Faturamento_Normal_Total_Desligados.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbl_Faturamento_Normal_Total_Ligados
        '
        Me.lbl_Faturamento_Normal_Total_Ligados.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Total_Ligados.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Total_Ligados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Total_Ligados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Total_Ligados.Location = New System.Drawing.Point(60, 16)
        Me.lbl_Faturamento_Normal_Total_Ligados.Name = "lbl_Faturamento_Normal_Total_Ligados"
        Me.lbl_Faturamento_Normal_Total_Ligados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Total_Ligados.Size = New System.Drawing.Size(64, 13)
        Me.lbl_Faturamento_Normal_Total_Ligados.TabIndex = 0
        Me.lbl_Faturamento_Normal_Total_Ligados.Text = "Ligados"
        Me.lbl_Faturamento_Normal_Total_Ligados.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbl_Faturamento_Normal_Total_Consumidores
        '
        Me.lbl_Faturamento_Normal_Total_Consumidores.AutoSize = True
        Me.lbl_Faturamento_Normal_Total_Consumidores.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Total_Consumidores.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Total_Consumidores.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Total_Consumidores.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Total_Consumidores.Location = New System.Drawing.Point(8, 36)
        Me.lbl_Faturamento_Normal_Total_Consumidores.Name = "lbl_Faturamento_Normal_Total_Consumidores"
        Me.lbl_Faturamento_Normal_Total_Consumidores.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Total_Consumidores.Size = New System.Drawing.Size(51, 13)
        Me.lbl_Faturamento_Normal_Total_Consumidores.TabIndex = 4
        Me.lbl_Faturamento_Normal_Total_Consumidores.Text = "Qtd.U.C:"
        '
        'lbl_Faturamento_Normal_Total_Leituras
        '
        Me.lbl_Faturamento_Normal_Total_Leituras.AutoSize = True
        Me.lbl_Faturamento_Normal_Total_Leituras.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Total_Leituras.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Total_Leituras.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Total_Leituras.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Total_Leituras.Location = New System.Drawing.Point(9, 60)
        Me.lbl_Faturamento_Normal_Total_Leituras.Name = "lbl_Faturamento_Normal_Total_Leituras"
        Me.lbl_Faturamento_Normal_Total_Leituras.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Total_Leituras.Size = New System.Drawing.Size(49, 13)
        Me.lbl_Faturamento_Normal_Total_Leituras.TabIndex = 9
        Me.lbl_Faturamento_Normal_Total_Leituras.Text = "Leituras:"
        '
        'lbl_Faturamento_Normal_Total_Efetivos
        '
        Me.lbl_Faturamento_Normal_Total_Efetivos.AutoSize = True
        Me.lbl_Faturamento_Normal_Total_Efetivos.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Total_Efetivos.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Total_Efetivos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Total_Efetivos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Total_Efetivos.Location = New System.Drawing.Point(8, 84)
        Me.lbl_Faturamento_Normal_Total_Efetivos.Name = "lbl_Faturamento_Normal_Total_Efetivos"
        Me.lbl_Faturamento_Normal_Total_Efetivos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Total_Efetivos.Size = New System.Drawing.Size(52, 13)
        Me.lbl_Faturamento_Normal_Total_Efetivos.TabIndex = 14
        Me.lbl_Faturamento_Normal_Total_Efetivos.Text = "Process.:"
        '
        'gbx_Datas_Faturamento_Normal
        '
        Me.gbx_Datas_Faturamento_Normal.BackColor = System.Drawing.SystemColors.Control
        Me.gbx_Datas_Faturamento_Normal.Controls.Add(Me.dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico)
        Me.gbx_Datas_Faturamento_Normal.Controls.Add(Me.dtp_Faturamento_Normal_Data_Faturamento)
        Me.gbx_Datas_Faturamento_Normal.Controls.Add(Me.dtp_Faturamento_Normal_Data_Proxima_Leitura)
        Me.gbx_Datas_Faturamento_Normal.Controls.Add(Me.dtp_Faturamento_Normal_Data_Leitura_Anterior)
        Me.gbx_Datas_Faturamento_Normal.Controls.Add(Me.dtp_Faturamento_Normal_Data_Vencimento)
        Me.gbx_Datas_Faturamento_Normal.Controls.Add(Me.lbl_Faturamento_Normal_Data_Leitura_Anterior)
        Me.gbx_Datas_Faturamento_Normal.Controls.Add(Me.dtp_Faturamento_Normal_Data_Apresenta)
        Me.gbx_Datas_Faturamento_Normal.Controls.Add(Me.lbl_Faturamento_Normal_Data_Vencimentoo_Poder_Publico)
        Me.gbx_Datas_Faturamento_Normal.Controls.Add(Me.lbl_Faturamento_Normal_Data_Proxima_Leitura)
        Me.gbx_Datas_Faturamento_Normal.Controls.Add(Me.lbl_Faturamento_Normal_Data_Apresenta)
        Me.gbx_Datas_Faturamento_Normal.Controls.Add(Me.lbl_Faturamento_Normal_Data_Vencimento)
        Me.gbx_Datas_Faturamento_Normal.Controls.Add(Me.lbl_Faturamento_Normal_Data_Faturamento)
        Me.gbx_Datas_Faturamento_Normal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbx_Datas_Faturamento_Normal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbx_Datas_Faturamento_Normal.Location = New System.Drawing.Point(352, 6)
        Me.gbx_Datas_Faturamento_Normal.Name = "gbx_Datas_Faturamento_Normal"
        Me.gbx_Datas_Faturamento_Normal.Padding = New System.Windows.Forms.Padding(0)
        Me.gbx_Datas_Faturamento_Normal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbx_Datas_Faturamento_Normal.Size = New System.Drawing.Size(414, 100)
        Me.gbx_Datas_Faturamento_Normal.TabIndex = 5
        Me.gbx_Datas_Faturamento_Normal.TabStop = False
        Me.gbx_Datas_Faturamento_Normal.Text = "Datas"
        '
        'lbl_Faturamento_Normal_Data_Leitura_Anterior
        '
        Me.lbl_Faturamento_Normal_Data_Leitura_Anterior.AutoSize = True
        Me.lbl_Faturamento_Normal_Data_Leitura_Anterior.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Data_Leitura_Anterior.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Data_Leitura_Anterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Data_Leitura_Anterior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Data_Leitura_Anterior.Location = New System.Drawing.Point(10, 22)
        Me.lbl_Faturamento_Normal_Data_Leitura_Anterior.Name = "lbl_Faturamento_Normal_Data_Leitura_Anterior"
        Me.lbl_Faturamento_Normal_Data_Leitura_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Data_Leitura_Anterior.Size = New System.Drawing.Size(86, 13)
        Me.lbl_Faturamento_Normal_Data_Leitura_Anterior.TabIndex = 0
        Me.lbl_Faturamento_Normal_Data_Leitura_Anterior.Text = "Leitura Anterior:"
        '
        'lbl_Faturamento_Normal_Data_Vencimentoo_Poder_Publico
        '
        Me.lbl_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.AutoSize = True
        Me.lbl_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Location = New System.Drawing.Point(200, 47)
        Me.lbl_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Name = "lbl_Faturamento_Normal_Data_Vencimentoo_Poder_Pub" & _
            "lico"
        Me.lbl_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Size = New System.Drawing.Size(87, 13)
        Me.lbl_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.TabIndex = 8
        Me.lbl_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Text = "Vecto P. Público:"
        '
        'lbl_Faturamento_Normal_Data_Proxima_Leitura
        '
        Me.lbl_Faturamento_Normal_Data_Proxima_Leitura.AutoSize = True
        Me.lbl_Faturamento_Normal_Data_Proxima_Leitura.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Data_Proxima_Leitura.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Data_Proxima_Leitura.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Data_Proxima_Leitura.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Data_Proxima_Leitura.Location = New System.Drawing.Point(202, 73)
        Me.lbl_Faturamento_Normal_Data_Proxima_Leitura.Name = "lbl_Faturamento_Normal_Data_Proxima_Leitura"
        Me.lbl_Faturamento_Normal_Data_Proxima_Leitura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Data_Proxima_Leitura.Size = New System.Drawing.Size(85, 13)
        Me.lbl_Faturamento_Normal_Data_Proxima_Leitura.TabIndex = 10
        Me.lbl_Faturamento_Normal_Data_Proxima_Leitura.Text = "Próxima Leitura:"
        '
        'lbl_Faturamento_Normal_Data_Apresenta
        '
        Me.lbl_Faturamento_Normal_Data_Apresenta.AutoSize = True
        Me.lbl_Faturamento_Normal_Data_Apresenta.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Data_Apresenta.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Data_Apresenta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Data_Apresenta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Data_Apresenta.Location = New System.Drawing.Point(18, 73)
        Me.lbl_Faturamento_Normal_Data_Apresenta.Name = "lbl_Faturamento_Normal_Data_Apresenta"
        Me.lbl_Faturamento_Normal_Data_Apresenta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Data_Apresenta.Size = New System.Drawing.Size(78, 13)
        Me.lbl_Faturamento_Normal_Data_Apresenta.TabIndex = 4
        Me.lbl_Faturamento_Normal_Data_Apresenta.Text = "Apresentação:"
        '
        'lbl_Faturamento_Normal_Data_Vencimento
        '
        Me.lbl_Faturamento_Normal_Data_Vencimento.AutoSize = True
        Me.lbl_Faturamento_Normal_Data_Vencimento.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Data_Vencimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Data_Vencimento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Data_Vencimento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Data_Vencimento.Location = New System.Drawing.Point(221, 22)
        Me.lbl_Faturamento_Normal_Data_Vencimento.Name = "lbl_Faturamento_Normal_Data_Vencimento"
        Me.lbl_Faturamento_Normal_Data_Vencimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Data_Vencimento.Size = New System.Drawing.Size(66, 13)
        Me.lbl_Faturamento_Normal_Data_Vencimento.TabIndex = 6
        Me.lbl_Faturamento_Normal_Data_Vencimento.Text = "Vencimento:"
        '
        'lbl_Faturamento_Normal_Data_Faturamento
        '
        Me.lbl_Faturamento_Normal_Data_Faturamento.AutoSize = True
        Me.lbl_Faturamento_Normal_Data_Faturamento.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Data_Faturamento.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Data_Faturamento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Data_Faturamento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Data_Faturamento.Location = New System.Drawing.Point(47, 50)
        Me.lbl_Faturamento_Normal_Data_Faturamento.Name = "lbl_Faturamento_Normal_Data_Faturamento"
        Me.lbl_Faturamento_Normal_Data_Faturamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Data_Faturamento.Size = New System.Drawing.Size(49, 13)
        Me.lbl_Faturamento_Normal_Data_Faturamento.TabIndex = 2
        Me.lbl_Faturamento_Normal_Data_Faturamento.Text = "Emissão:"
        '
        'mfg_GradeItensTarifab
        '
        Me.mfg_GradeItensTarifab.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mfg_GradeItensTarifab.Location = New System.Drawing.Point(792, 26)
        Me.mfg_GradeItensTarifab.MaximumSize = New System.Drawing.Size(455, 680)
        Me.mfg_GradeItensTarifab.MinimumSize = New System.Drawing.Size(455, 680)
        Me.mfg_GradeItensTarifab.Name = "mfg_GradeItensTarifab"
        Me.mfg_GradeItensTarifab.OcxState = CType(resources.GetObject("mfg_GradeItensTarifab.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfg_GradeItensTarifab.Size = New System.Drawing.Size(455, 680)
        Me.mfg_GradeItensTarifab.TabIndex = 4
        '
        'btn_Faturamento_Normal_Analizar
        '
        Me.btn_Faturamento_Normal_Analizar.BackColor = System.Drawing.SystemColors.Control
        Me.btn_Faturamento_Normal_Analizar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_Faturamento_Normal_Analizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_Faturamento_Normal_Analizar.Image = My.Resources.Resources.page_search
        Me.btn_Faturamento_Normal_Analizar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_Faturamento_Normal_Analizar.Location = New System.Drawing.Point(396, 291)
        Me.btn_Faturamento_Normal_Analizar.Name = "btn_Faturamento_Normal_Analizar"
        Me.btn_Faturamento_Normal_Analizar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_Faturamento_Normal_Analizar.Size = New System.Drawing.Size(88, 57)
        Me.btn_Faturamento_Normal_Analizar.TabIndex = 8
        Me.btn_Faturamento_Normal_Analizar.Text = "&Analisar"
        Me.btn_Faturamento_Normal_Analizar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Faturamento_Normal_Analizar.UseVisualStyleBackColor = True
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(5, 710)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(715, 17)
        Me.ProgressBar.TabIndex = 2
        '
        'gbx_Faturamento_Normal_Lista_Avisos
        '
        Me.gbx_Faturamento_Normal_Lista_Avisos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbx_Faturamento_Normal_Lista_Avisos.BackColor = System.Drawing.SystemColors.Control
        Me.gbx_Faturamento_Normal_Lista_Avisos.Controls.Add(Me.lsb_Faturamento_Normal_Avisos)
        Me.gbx_Faturamento_Normal_Lista_Avisos.Controls.Add(Me.txt_Faturamento_Normal_Total_Faturas)
        Me.gbx_Faturamento_Normal_Lista_Avisos.Controls.Add(Me.txt_Faturamento_Normal_Total_Avisos)
        Me.gbx_Faturamento_Normal_Lista_Avisos.Controls.Add(Me.txt_Faturamento_Normal_Total_Erros)
        Me.gbx_Faturamento_Normal_Lista_Avisos.Controls.Add(Me.btn_Faturamento_Normal_Imprimir_Avisos)
        Me.gbx_Faturamento_Normal_Lista_Avisos.Controls.Add(Me.lbl_Faturamento_Normal_Total_Faturas)
        Me.gbx_Faturamento_Normal_Lista_Avisos.Controls.Add(Me.lbl_Faturamento_Normal_Total_Avisos)
        Me.gbx_Faturamento_Normal_Lista_Avisos.Controls.Add(Me.lbl_Faturamento_Normal_Total_Erros)
        Me.gbx_Faturamento_Normal_Lista_Avisos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbx_Faturamento_Normal_Lista_Avisos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbx_Faturamento_Normal_Lista_Avisos.Location = New System.Drawing.Point(16, 365)
        Me.gbx_Faturamento_Normal_Lista_Avisos.Name = "gbx_Faturamento_Normal_Lista_Avisos"
        Me.gbx_Faturamento_Normal_Lista_Avisos.Padding = New System.Windows.Forms.Padding(0)
        Me.gbx_Faturamento_Normal_Lista_Avisos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbx_Faturamento_Normal_Lista_Avisos.Size = New System.Drawing.Size(750, 305)
        Me.gbx_Faturamento_Normal_Lista_Avisos.TabIndex = 7
        Me.gbx_Faturamento_Normal_Lista_Avisos.TabStop = False
        Me.gbx_Faturamento_Normal_Lista_Avisos.Text = "Listagem de avisos e inconsistências das faturas"
        '
        'lsb_Faturamento_Normal_Avisos
        '
        Me.lsb_Faturamento_Normal_Avisos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsb_Faturamento_Normal_Avisos.BackColor = System.Drawing.SystemColors.Window
        Me.lsb_Faturamento_Normal_Avisos.Cursor = System.Windows.Forms.Cursors.Default
        Me.lsb_Faturamento_Normal_Avisos.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsb_Faturamento_Normal_Avisos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsb_Faturamento_Normal_Avisos.HorizontalScrollbar = True
        Me.lsb_Faturamento_Normal_Avisos.ItemHeight = 14
        Me.lsb_Faturamento_Normal_Avisos.Location = New System.Drawing.Point(8, 16)
        Me.lsb_Faturamento_Normal_Avisos.Name = "lsb_Faturamento_Normal_Avisos"
        Me.lsb_Faturamento_Normal_Avisos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lsb_Faturamento_Normal_Avisos.Size = New System.Drawing.Size(732, 242)
        Me.lsb_Faturamento_Normal_Avisos.TabIndex = 0
        Me.lsb_Faturamento_Normal_Avisos.TabStop = False
        '
        'txt_Faturamento_Normal_Total_Faturas
        '
        Me.txt_Faturamento_Normal_Total_Faturas.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Total_Faturas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_Faturamento_Normal_Total_Faturas.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Faturamento_Normal_Total_Faturas.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Total_Faturas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Total_Faturas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Total_Faturas.Location = New System.Drawing.Point(270, 277)
        Me.txt_Faturamento_Normal_Total_Faturas.MaxLength = 0
        Me.txt_Faturamento_Normal_Total_Faturas.Name = "txt_Faturamento_Normal_Total_Faturas"
        Me.txt_Faturamento_Normal_Total_Faturas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Total_Faturas.Size = New System.Drawing.Size(58, 21)
        Me.txt_Faturamento_Normal_Total_Faturas.TabIndex = 6
        Me.txt_Faturamento_Normal_Total_Faturas.TabStop = False
        Me.txt_Faturamento_Normal_Total_Faturas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Faturamento_Normal_Total_Avisos
        '
        Me.txt_Faturamento_Normal_Total_Avisos.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Total_Avisos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_Faturamento_Normal_Total_Avisos.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Faturamento_Normal_Total_Avisos.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Total_Avisos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Total_Avisos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Total_Avisos.Location = New System.Drawing.Point(164, 277)
        Me.txt_Faturamento_Normal_Total_Avisos.MaxLength = 0
        Me.txt_Faturamento_Normal_Total_Avisos.Name = "txt_Faturamento_Normal_Total_Avisos"
        Me.txt_Faturamento_Normal_Total_Avisos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Total_Avisos.Size = New System.Drawing.Size(58, 21)
        Me.txt_Faturamento_Normal_Total_Avisos.TabIndex = 4
        Me.txt_Faturamento_Normal_Total_Avisos.TabStop = False
        Me.txt_Faturamento_Normal_Total_Avisos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Faturamento_Normal_Total_Erros
        '
        Me.txt_Faturamento_Normal_Total_Erros.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Total_Erros.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_Faturamento_Normal_Total_Erros.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Faturamento_Normal_Total_Erros.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Total_Erros.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Total_Erros.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Total_Erros.Location = New System.Drawing.Point(47, 277)
        Me.txt_Faturamento_Normal_Total_Erros.MaxLength = 0
        Me.txt_Faturamento_Normal_Total_Erros.Name = "txt_Faturamento_Normal_Total_Erros"
        Me.txt_Faturamento_Normal_Total_Erros.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Total_Erros.Size = New System.Drawing.Size(58, 21)
        Me.txt_Faturamento_Normal_Total_Erros.TabIndex = 2
        Me.txt_Faturamento_Normal_Total_Erros.TabStop = False
        Me.txt_Faturamento_Normal_Total_Erros.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btn_Faturamento_Normal_Imprimir_Avisos
        '
        Me.btn_Faturamento_Normal_Imprimir_Avisos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Faturamento_Normal_Imprimir_Avisos.BackColor = System.Drawing.SystemColors.Control
        Me.btn_Faturamento_Normal_Imprimir_Avisos.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_Faturamento_Normal_Imprimir_Avisos.Enabled = False
        Me.btn_Faturamento_Normal_Imprimir_Avisos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Faturamento_Normal_Imprimir_Avisos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_Faturamento_Normal_Imprimir_Avisos.Location = New System.Drawing.Point(659, 272)
        Me.btn_Faturamento_Normal_Imprimir_Avisos.Name = "btn_Faturamento_Normal_Imprimir_Avisos"
        Me.btn_Faturamento_Normal_Imprimir_Avisos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_Faturamento_Normal_Imprimir_Avisos.Size = New System.Drawing.Size(81, 29)
        Me.btn_Faturamento_Normal_Imprimir_Avisos.TabIndex = 7
        Me.btn_Faturamento_Normal_Imprimir_Avisos.Text = "&Imprimir"
        Me.btn_Faturamento_Normal_Imprimir_Avisos.UseVisualStyleBackColor = True
        '
        'lbl_Faturamento_Normal_Total_Faturas
        '
        Me.lbl_Faturamento_Normal_Total_Faturas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Faturamento_Normal_Total_Faturas.AutoSize = True
        Me.lbl_Faturamento_Normal_Total_Faturas.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Total_Faturas.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Total_Faturas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Total_Faturas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Total_Faturas.Location = New System.Drawing.Point(237, 281)
        Me.lbl_Faturamento_Normal_Total_Faturas.Name = "lbl_Faturamento_Normal_Total_Faturas"
        Me.lbl_Faturamento_Normal_Total_Faturas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Total_Faturas.Size = New System.Drawing.Size(32, 13)
        Me.lbl_Faturamento_Normal_Total_Faturas.TabIndex = 5
        Me.lbl_Faturamento_Normal_Total_Faturas.Text = "N.F.:"
        '
        'lbl_Faturamento_Normal_Total_Avisos
        '
        Me.lbl_Faturamento_Normal_Total_Avisos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Faturamento_Normal_Total_Avisos.AutoSize = True
        Me.lbl_Faturamento_Normal_Total_Avisos.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Total_Avisos.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Total_Avisos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Total_Avisos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Total_Avisos.Location = New System.Drawing.Point(121, 281)
        Me.lbl_Faturamento_Normal_Total_Avisos.Name = "lbl_Faturamento_Normal_Total_Avisos"
        Me.lbl_Faturamento_Normal_Total_Avisos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Total_Avisos.Size = New System.Drawing.Size(42, 13)
        Me.lbl_Faturamento_Normal_Total_Avisos.TabIndex = 3
        Me.lbl_Faturamento_Normal_Total_Avisos.Text = "Avisos:"
        '
        'lbl_Faturamento_Normal_Total_Erros
        '
        Me.lbl_Faturamento_Normal_Total_Erros.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Faturamento_Normal_Total_Erros.AutoSize = True
        Me.lbl_Faturamento_Normal_Total_Erros.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Total_Erros.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Total_Erros.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Total_Erros.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Total_Erros.Location = New System.Drawing.Point(11, 281)
        Me.lbl_Faturamento_Normal_Total_Erros.Name = "lbl_Faturamento_Normal_Total_Erros"
        Me.lbl_Faturamento_Normal_Total_Erros.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Total_Erros.Size = New System.Drawing.Size(36, 13)
        Me.lbl_Faturamento_Normal_Total_Erros.TabIndex = 1
        Me.lbl_Faturamento_Normal_Total_Erros.Text = "Erros:"
        '
        'txt_Faturamento_Normal_Individual_Leittura_Atual
        '
        Me.txt_Faturamento_Normal_Individual_Leittura_Atual.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Individual_Leittura_Atual.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Faturamento_Normal_Individual_Leittura_Atual.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Individual_Leittura_Atual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Individual_Leittura_Atual.ForeColor = System.Drawing.SystemColors.WindowText
    End Sub

#End Region
End Class
