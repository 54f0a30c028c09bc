Partial Class frmVerifContaGBNovo
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.txt_Faturamento_Normal_Individual_Leittura_Atual.Location = New System.Drawing.Point(96, 61)
        Me.txt_Faturamento_Normal_Individual_Leittura_Atual.MaxLength = 0
        Me.txt_Faturamento_Normal_Individual_Leittura_Atual.Name = "txt_Faturamento_Normal_Individual_Leittura_Atual"
        Me.txt_Faturamento_Normal_Individual_Leittura_Atual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Individual_Leittura_Atual.Size = New System.Drawing.Size(77, 21)
        Me.txt_Faturamento_Normal_Individual_Leittura_Atual.TabIndex = 8
        Me.txt_Faturamento_Normal_Individual_Leittura_Atual.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Faturamento_Normal_Individual_Leitura_Anterior
        '
        Me.txt_Faturamento_Normal_Individual_Leitura_Anterior.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Individual_Leitura_Anterior.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Faturamento_Normal_Individual_Leitura_Anterior.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Individual_Leitura_Anterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Individual_Leitura_Anterior.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Individual_Leitura_Anterior.Location = New System.Drawing.Point(179, 61)
        Me.txt_Faturamento_Normal_Individual_Leitura_Anterior.MaxLength = 0
        Me.txt_Faturamento_Normal_Individual_Leitura_Anterior.Name = "txt_Faturamento_Normal_Individual_Leitura_Anterior"
        Me.txt_Faturamento_Normal_Individual_Leitura_Anterior.ReadOnly = True
        Me.txt_Faturamento_Normal_Individual_Leitura_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Individual_Leitura_Anterior.Size = New System.Drawing.Size(77, 21)
        Me.txt_Faturamento_Normal_Individual_Leitura_Anterior.TabIndex = 10
        Me.txt_Faturamento_Normal_Individual_Leitura_Anterior.TabStop = False
        Me.txt_Faturamento_Normal_Individual_Leitura_Anterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade
        '
        Me.chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade.AutoSize = True
        Me.chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade.BackColor = System.Drawing.SystemColors.Control
        Me.chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade.Location = New System.Drawing.Point(6, 85)
        Me.chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade.Name = "chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade"
        Me.chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade.Size = New System.Drawing.Size(178, 17)
        Me.chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade.TabIndex = 11
        Me.chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade.Text = "Faturar custo de disponibilidade"
        Me.chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade.UseVisualStyleBackColor = False
        '
        'btn_Faturamento_Normal_Individual_Buscar
        '
        Me.btn_Faturamento_Normal_Individual_Buscar.BackColor = System.Drawing.SystemColors.Control
        Me.btn_Faturamento_Normal_Individual_Buscar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_Faturamento_Normal_Individual_Buscar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Faturamento_Normal_Individual_Buscar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_Faturamento_Normal_Individual_Buscar.Image = My.Resources.Resources.search1
        Me.btn_Faturamento_Normal_Individual_Buscar.Location = New System.Drawing.Point(130, 20)
        Me.btn_Faturamento_Normal_Individual_Buscar.Name = "btn_Faturamento_Normal_Individual_Buscar"
        Me.btn_Faturamento_Normal_Individual_Buscar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_Faturamento_Normal_Individual_Buscar.Size = New System.Drawing.Size(32, 25)
        Me.btn_Faturamento_Normal_Individual_Buscar.TabIndex = 4
        Me.btn_Faturamento_Normal_Individual_Buscar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Faturamento_Normal_Individual_Buscar.UseVisualStyleBackColor = True
        '
        'txt_Faturamento_Normal_Individual_Zona
        '
        Me.txt_Faturamento_Normal_Individual_Zona.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Individual_Zona.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Faturamento_Normal_Individual_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Individual_Zona.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Individual_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Individual_Zona.Location = New System.Drawing.Point(9, 22)
        Me.txt_Faturamento_Normal_Individual_Zona.MaxLength = 3
        Me.txt_Faturamento_Normal_Individual_Zona.Name = "txt_Faturamento_Normal_Individual_Zona"
        Me.txt_Faturamento_Normal_Individual_Zona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Individual_Zona.Size = New System.Drawing.Size(30, 21)
        Me.txt_Faturamento_Normal_Individual_Zona.TabIndex = 1
        Me.txt_Faturamento_Normal_Individual_Zona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Faturamento_Normal_Individual_Livro
        '
        Me.txt_Faturamento_Normal_Individual_Livro.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Individual_Livro.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Faturamento_Normal_Individual_Livro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Individual_Livro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Individual_Livro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Individual_Livro.Location = New System.Drawing.Point(45, 22)
        Me.txt_Faturamento_Normal_Individual_Livro.MaxLength = 2
        Me.txt_Faturamento_Normal_Individual_Livro.Name = "txt_Faturamento_Normal_Individual_Livro"
        Me.txt_Faturamento_Normal_Individual_Livro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Individual_Livro.Size = New System.Drawing.Size(24, 21)
        Me.txt_Faturamento_Normal_Individual_Livro.TabIndex = 2
        Me.txt_Faturamento_Normal_Individual_Livro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Faturamento_Normal_Individual_Conta
        '
        Me.txt_Faturamento_Normal_Individual_Conta.AcceptsReturn = True
        Me.txt_Faturamento_Normal_Individual_Conta.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Faturamento_Normal_Individual_Conta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Faturamento_Normal_Individual_Conta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Faturamento_Normal_Individual_Conta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Faturamento_Normal_Individual_Conta.Location = New System.Drawing.Point(75, 22)
        Me.txt_Faturamento_Normal_Individual_Conta.MaxLength = 6
        Me.txt_Faturamento_Normal_Individual_Conta.Name = "txt_Faturamento_Normal_Individual_Conta"
        Me.txt_Faturamento_Normal_Individual_Conta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Faturamento_Normal_Individual_Conta.Size = New System.Drawing.Size(49, 21)
        Me.txt_Faturamento_Normal_Individual_Conta.TabIndex = 3
        Me.txt_Faturamento_Normal_Individual_Conta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Faturamento_Normal_Individual_Data_Leitura_Atual
        '
        Me.lbl_Faturamento_Normal_Individual_Data_Leitura_Atual.AutoSize = True
        Me.lbl_Faturamento_Normal_Individual_Data_Leitura_Atual.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Individual_Data_Leitura_Atual.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Individual_Data_Leitura_Atual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Individual_Data_Leitura_Atual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Individual_Data_Leitura_Atual.Location = New System.Drawing.Point(12, 45)
        Me.lbl_Faturamento_Normal_Individual_Data_Leitura_Atual.Name = "lbl_Faturamento_Normal_Individual_Data_Leitura_Atual"
        Me.lbl_Faturamento_Normal_Individual_Data_Leitura_Atual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Individual_Data_Leitura_Atual.Size = New System.Drawing.Size(68, 13)
        Me.lbl_Faturamento_Normal_Individual_Data_Leitura_Atual.TabIndex = 5
        Me.lbl_Faturamento_Normal_Individual_Data_Leitura_Atual.Text = "Leitura Atual"
        '
        'lbl_Faturamento_Normal_Individual_Leitura_Anterior
        '
        Me.lbl_Faturamento_Normal_Individual_Leitura_Anterior.AutoSize = True
        Me.lbl_Faturamento_Normal_Individual_Leitura_Anterior.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Individual_Leitura_Anterior.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Individual_Leitura_Anterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Individual_Leitura_Anterior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Individual_Leitura_Anterior.Location = New System.Drawing.Point(191, 45)
        Me.lbl_Faturamento_Normal_Individual_Leitura_Anterior.Name = "lbl_Faturamento_Normal_Individual_Leitura_Anterior"
        Me.lbl_Faturamento_Normal_Individual_Leitura_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Individual_Leitura_Anterior.Size = New System.Drawing.Size(46, 13)
        Me.lbl_Faturamento_Normal_Individual_Leitura_Anterior.TabIndex = 9
        Me.lbl_Faturamento_Normal_Individual_Leitura_Anterior.Text = "Anterior"
        '
        'lbl_Faturamento_Normal_Individual_leitura_Atual
        '
        Me.lbl_Faturamento_Normal_Individual_leitura_Atual.AutoSize = True
        Me.lbl_Faturamento_Normal_Individual_leitura_Atual.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Individual_leitura_Atual.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Individual_leitura_Atual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Individual_leitura_Atual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Individual_leitura_Atual.Location = New System.Drawing.Point(115, 45)
        Me.lbl_Faturamento_Normal_Individual_leitura_Atual.Name = "lbl_Faturamento_Normal_Individual_leitura_Atual"
        Me.lbl_Faturamento_Normal_Individual_leitura_Atual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Individual_leitura_Atual.Size = New System.Drawing.Size(32, 13)
        Me.lbl_Faturamento_Normal_Individual_leitura_Atual.TabIndex = 7
        Me.lbl_Faturamento_Normal_Individual_leitura_Atual.Text = "Atual"
        '
        'lbl_Faturamento_Normal_Individual_ZLC
        '
        Me.lbl_Faturamento_Normal_Individual_ZLC.AutoSize = True
        Me.lbl_Faturamento_Normal_Individual_ZLC.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Individual_ZLC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Individual_ZLC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Individual_ZLC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Individual_ZLC.Location = New System.Drawing.Point(6, 3)
        Me.lbl_Faturamento_Normal_Individual_ZLC.Name = "lbl_Faturamento_Normal_Individual_ZLC"
        Me.lbl_Faturamento_Normal_Individual_ZLC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Individual_ZLC.Size = New System.Drawing.Size(107, 13)
        Me.lbl_Faturamento_Normal_Individual_ZLC.TabIndex = 0
        Me.lbl_Faturamento_Normal_Individual_ZLC.Text = "Zona / Livro / Conta:"
        '
        'cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio
        '
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.BackColor = System.Drawing.SystemColors.Window
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Location = New System.Drawing.Point(53, 20)
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Name = "cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio"
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Size = New System.Drawing.Size(112, 21)
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.TabIndex = 1
        '
        'cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino
        '
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.BackColor = System.Drawing.SystemColors.Window
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Location = New System.Drawing.Point(53, 57)
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Name = "cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino"
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Size = New System.Drawing.Size(112, 21)
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.TabIndex = 3
        '
        'btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar
        '
        Me.btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar.BackColor = System.Drawing.SystemColors.Control
        Me.btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar.Image = My.Resources.Resources.search
        Me.btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar.Location = New System.Drawing.Point(242, 20)
        Me.btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar.Name = "btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar"
        Me.btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar.Size = New System.Drawing.Size(73, 57)
        Me.btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar.TabIndex = 4
        Me.btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar.Text = "&Buscar"
        Me.btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar.UseVisualStyleBackColor = True
        '
        'lbl_Faturamento_Normal_Por_Faixa_Rotas_Inicio
        '
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Inicio.AutoSize = True
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Inicio.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Inicio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Location = New System.Drawing.Point(12, 21)
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Name = "lbl_Faturamento_Normal_Por_Faixa_Rotas_Inicio"
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Inicio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Size = New System.Drawing.Size(38, 13)
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Inicio.TabIndex = 0
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Text = "Inicial:"
        '
        'lbl_Faturamento_Normal_Por_Faixa_Rotas_Termino
        '
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Termino.AutoSize = True
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Termino.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Termino.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Termino.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Termino.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Termino.Location = New System.Drawing.Point(14, 58)
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Termino.Name = "lbl_Faturamento_Normal_Por_Faixa_Rotas_Termino"
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Termino.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Termino.Size = New System.Drawing.Size(33, 13)
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Termino.TabIndex = 2
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Termino.Text = "Final:"
        '
        'lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados
        '
        Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.BackColor = System.Drawing.SystemColors.Window
        Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.CheckBoxes = True
        Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.FullRowSelect = True
        Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.GridLines = True
        Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.HideSelection = False
        Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.LabelWrap = False
        Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.Location = New System.Drawing.Point(3, 3)
        Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.Name = "lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados"
        Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.Size = New System.Drawing.Size(233, 83)
        Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.TabIndex = 0
        Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.UseCompatibleStateImageBehavior = False
        Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.View = System.Windows.Forms.View.Details
        '
        'btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar
        '
        Me.btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar.BackColor = System.Drawing.SystemColors.Control
        Me.btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar.Image = My.Resources.Resources.search
        Me.btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar.Location = New System.Drawing.Point(242, 21)
        Me.btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar.Name = "btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar"
        Me.btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar.Size = New System.Drawing.Size(73, 57)
        Me.btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar.TabIndex = 1
        Me.btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar.Text = "Buscar"
        Me.btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(5, 732)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(776, 21)
        Me.lblInfo.TabIndex = 1
        '
        'lblPerc
        '
        Me.lblPerc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(726, 710)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(55, 17)
        Me.lblPerc.TabIndex = 3
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tb_Faturamento_Normal_Faturar
        '
        Me.tb_Faturamento_Normal_Faturar.Controls.Add(Me.tb_Faturamento_Normal_Faturar_tp_Por_Rota)
        Me.tb_Faturamento_Normal_Faturar.Controls.Add(Me.tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota)
        Me.tb_Faturamento_Normal_Faturar.Controls.Add(Me.tb_Faturamento_Normal_Faturar_tp_Individual)
        Me.tb_Faturamento_Normal_Faturar.Location = New System.Drawing.Point(10, 112)
        Me.tb_Faturamento_Normal_Faturar.Name = "tb_Faturamento_Normal_Faturar"
        Me.tb_Faturamento_Normal_Faturar.SelectedIndex = 0
        Me.tb_Faturamento_Normal_Faturar.Size = New System.Drawing.Size(334, 134)
        Me.tb_Faturamento_Normal_Faturar.TabIndex = 3
        '
        'tb_Faturamento_Normal_Faturar_tp_Por_Rota
        '
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Rota.BackColor = System.Drawing.SystemColors.Control
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Rota.Controls.Add(Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio)
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Rota.Controls.Add(Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino)
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Rota.Controls.Add(Me.btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar)
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Rota.Controls.Add(Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Termino)
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Rota.Controls.Add(Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Inicio)
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Rota.Location = New System.Drawing.Point(4, 22)
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Rota.Name = "tb_Faturamento_Normal_Faturar_tp_Por_Rota"
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Rota.Size = New System.Drawing.Size(326, 108)
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Rota.TabIndex = 0
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Rota.Text = "Por Rota"
        '
        'tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota
        '
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota.BackColor = System.Drawing.SystemColors.Control
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota.Controls.Add(Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados)
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota.Controls.Add(Me.btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar)
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota.Location = New System.Drawing.Point(4, 22)
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota.Name = "tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota"
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota.Size = New System.Drawing.Size(326, 108)
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota.TabIndex = 1
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota.Text = "Por Seleção"
        '
        'tb_Faturamento_Normal_Faturar_tp_Individual
        '
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.BackColor = System.Drawing.SystemColors.Control
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.Controls.Add(Me.dtp_Faturamento_Normal_Individual_Leitura_Atual)
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.Controls.Add(Me.txt_Faturamento_Normal_Individual_Leittura_Atual)
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.Controls.Add(Me.lbl_Faturamento_Normal_Individual_ZLC)
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.Controls.Add(Me.txt_Faturamento_Normal_Individual_Leitura_Anterior)
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.Controls.Add(Me.lbl_Faturamento_Normal_Individual_leitura_Atual)
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.Controls.Add(Me.chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade)
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.Controls.Add(Me.lbl_Faturamento_Normal_Individual_Leitura_Anterior)
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.Controls.Add(Me.btn_Faturamento_Normal_Individual_Buscar)
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.Controls.Add(Me.lbl_Faturamento_Normal_Individual_Data_Leitura_Atual)
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.Controls.Add(Me.txt_Faturamento_Normal_Individual_Zona)
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.Controls.Add(Me.txt_Faturamento_Normal_Individual_Conta)
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.Controls.Add(Me.txt_Faturamento_Normal_Individual_Livro)
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.Location = New System.Drawing.Point(4, 22)
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.Name = "tb_Faturamento_Normal_Faturar_tp_Individual"
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.Size = New System.Drawing.Size(326, 108)
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.TabIndex = 2
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.Text = "Individual"
        '
        'tb_Faturamento
        '
        Me.tb_Faturamento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tb_Faturamento.Controls.Add(Me.tb_Faturamento_tp_Normal)
        Me.tb_Faturamento.Controls.Add(Me.tb_Faturamento_tp_Refaturamento_Fatura_Final)
        Me.tb_Faturamento.Location = New System.Drawing.Point(6, 4)
        Me.tb_Faturamento.Name = "tb_Faturamento"
        Me.tb_Faturamento.SelectedIndex = 0
        Me.tb_Faturamento.Size = New System.Drawing.Size(780, 702)
        Me.tb_Faturamento.TabIndex = 0
        '
        'tb_Faturamento_tp_Normal
        '
        Me.tb_Faturamento_tp_Normal.BackColor = System.Drawing.SystemColors.Control
        Me.tb_Faturamento_tp_Normal.Controls.Add(Me.GroupBox1)
        Me.tb_Faturamento_tp_Normal.Controls.Add(Me.gbx_Faturamento_Normal_Calcular_Somente)
        Me.tb_Faturamento_tp_Normal.Controls.Add(Me.gbx_Faturamento_Normal_Tipo)
        Me.tb_Faturamento_tp_Normal.Controls.Add(Me.btn_Faturamento_Normal_Processar)
        Me.tb_Faturamento_tp_Normal.Controls.Add(Me.btn_Faturamento_Normal_Fechar)
        Me.tb_Faturamento_tp_Normal.Controls.Add(Me.gbx_Datas_Faturamento_Normal)
        Me.tb_Faturamento_tp_Normal.Controls.Add(Me.btn_Faturamento_Normal_Imprimir)
        Me.tb_Faturamento_tp_Normal.Controls.Add(Me.btn_Faturamento_Normal_Analizar)
        Me.tb_Faturamento_tp_Normal.Controls.Add(Me.tb_Faturamento_Normal_Faturar)
        Me.tb_Faturamento_tp_Normal.Controls.Add(Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras)
        Me.tb_Faturamento_tp_Normal.Controls.Add(Me.gbx_Faturamento_Normal_Lista_Avisos)
        Me.tb_Faturamento_tp_Normal.Location = New System.Drawing.Point(4, 22)
        Me.tb_Faturamento_tp_Normal.Name = "tb_Faturamento_tp_Normal"
        Me.tb_Faturamento_tp_Normal.Padding = New System.Windows.Forms.Padding(3)
        Me.tb_Faturamento_tp_Normal.Size = New System.Drawing.Size(772, 676)
        Me.tb_Faturamento_tp_Normal.TabIndex = 0
        Me.tb_Faturamento_tp_Normal.Text = "Normal"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chk_Faturamento_Normal_Acima)
        Me.GroupBox1.Location = New System.Drawing.Point(584, 112)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(182, 111)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Liberar"
        '
        'chk_Faturamento_Normal_Acima
        '
        Me.chk_Faturamento_Normal_Acima.AutoSize = True
        Me.chk_Faturamento_Normal_Acima.Location = New System.Drawing.Point(6, 23)
        Me.chk_Faturamento_Normal_Acima.Name = "chk_Faturamento_Normal_Acima"
        Me.chk_Faturamento_Normal_Acima.Size = New System.Drawing.Size(120, 17)
        Me.chk_Faturamento_Normal_Acima.TabIndex = 1
        Me.chk_Faturamento_Normal_Acima.Text = "Quantidade de Dias"
        Me.chk_Faturamento_Normal_Acima.UseVisualStyleBackColor = True
        '
        'gbx_Faturamento_Normal_Calcular_Somente
        '
        Me.gbx_Faturamento_Normal_Calcular_Somente.Controls.Add(Me.chkGDDistribuida)
        Me.gbx_Faturamento_Normal_Calcular_Somente.Controls.Add(Me.chk_Faturamento_Normal_Somente_Auto_Consumo_Remoto)
        Me.gbx_Faturamento_Normal_Calcular_Somente.Controls.Add(Me.chk_Faturamento_Normal_Em_Faturamento)
        Me.gbx_Faturamento_Normal_Calcular_Somente.Controls.Add(Me.chk_Faturamento_Normal_Somente_Micro_Geracao)
        Me.gbx_Faturamento_Normal_Calcular_Somente.Location = New System.Drawing.Point(350, 112)
        Me.gbx_Faturamento_Normal_Calcular_Somente.Name = "gbx_Faturamento_Normal_Calcular_Somente"
        Me.gbx_Faturamento_Normal_Calcular_Somente.Size = New System.Drawing.Size(228, 111)
        Me.gbx_Faturamento_Normal_Calcular_Somente.TabIndex = 6
        Me.gbx_Faturamento_Normal_Calcular_Somente.TabStop = False
        Me.gbx_Faturamento_Normal_Calcular_Somente.Text = "Calcular Somente"
        '
        'chkGDDistribuida
        '
        Me.chkGDDistribuida.AutoSize = True
        Me.chkGDDistribuida.Location = New System.Drawing.Point(6, 65)
        Me.chkGDDistribuida.Name = "chkGDDistribuida"
        Me.chkGDDistribuida.Size = New System.Drawing.Size(192, 17)
        Me.chkGDDistribuida.TabIndex = 3
        Me.chkGDDistribuida.Text = "Somente Micro Geração Distribuída"
        Me.chkGDDistribuida.UseVisualStyleBackColor = True
        '
        'chk_Faturamento_Normal_Somente_Auto_Consumo_Remoto
        '
        Me.chk_Faturamento_Normal_Somente_Auto_Consumo_Remoto.AutoSize = True
        Me.chk_Faturamento_Normal_Somente_Auto_Consumo_Remoto.Location = New System.Drawing.Point(6, 88)
        Me.chk_Faturamento_Normal_Somente_Auto_Consumo_Remoto.Name = "chk_Faturamento_Normal_Somente_Auto_Consumo_Remoto"
        Me.chk_Faturamento_Normal_Somente_Auto_Consumo_Remoto.Size = New System.Drawing.Size(181, 17)
        Me.chk_Faturamento_Normal_Somente_Auto_Consumo_Remoto.TabIndex = 2
        Me.chk_Faturamento_Normal_Somente_Auto_Consumo_Remoto.Text = "Somente Auto Consumo Remoto"
        Me.chk_Faturamento_Normal_Somente_Auto_Consumo_Remoto.UseVisualStyleBackColor = True
        '
        'chk_Faturamento_Normal_Em_Faturamento
        '
        Me.chk_Faturamento_Normal_Em_Faturamento.AutoSize = True
        Me.chk_Faturamento_Normal_Em_Faturamento.Location = New System.Drawing.Point(6, 23)
        Me.chk_Faturamento_Normal_Em_Faturamento.Name = "chk_Faturamento_Normal_Em_Faturamento"
        Me.chk_Faturamento_Normal_Em_Faturamento.Size = New System.Drawing.Size(105, 17)
        Me.chk_Faturamento_Normal_Em_Faturamento.TabIndex = 0
        Me.chk_Faturamento_Normal_Em_Faturamento.Text = "Em Faturamento"
        Me.chk_Faturamento_Normal_Em_Faturamento.UseVisualStyleBackColor = True
        Me.chk_Faturamento_Normal_Em_Faturamento.Visible = False
        '
        'chk_Faturamento_Normal_Somente_Micro_Geracao
        '
        Me.chk_Faturamento_Normal_Somente_Micro_Geracao.AutoSize = True
        Me.chk_Faturamento_Normal_Somente_Micro_Geracao.Location = New System.Drawing.Point(6, 46)
        Me.chk_Faturamento_Normal_Somente_Micro_Geracao.Name = "chk_Faturamento_Normal_Somente_Micro_Geracao"
        Me.chk_Faturamento_Normal_Somente_Micro_Geracao.Size = New System.Drawing.Size(139, 17)
        Me.chk_Faturamento_Normal_Somente_Micro_Geracao.TabIndex = 1
        Me.chk_Faturamento_Normal_Somente_Micro_Geracao.Text = "Somente Micro Geração"
        Me.chk_Faturamento_Normal_Somente_Micro_Geracao.UseVisualStyleBackColor = True
        '
        'tb_Faturamento_tp_Refaturamento_Fatura_Final
        '
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.BackColor = System.Drawing.SystemColors.Control
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.Controls.Add(Me.btn_Imprimir_Fatura_Final)
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.Controls.Add(Me.btn_Fatura_Final_Calcular)
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.Controls.Add(Me.btn_Refaturamento_Imprimr_Fatura)
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.Controls.Add(Me.gbx_Refaturamento_Fatura_Final_Consumo_Leitura)
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.Controls.Add(Me.tb_Refaturamento_Fatura_Final)
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.Controls.Add(Me.gbx_Datas_Refaturamento_Fatura_Final)
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.Controls.Add(Me.btn_Refaturamento_Calcular)
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.Controls.Add(Me.btn_Refaturamento_Fatura_Final_Fechar)
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.Location = New System.Drawing.Point(4, 22)
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.Name = "tb_Faturamento_tp_Refaturamento_Fatura_Final"
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.Padding = New System.Windows.Forms.Padding(3)
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.Size = New System.Drawing.Size(772, 676)
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.TabIndex = 1
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.Text = "Refaturamento / Fatura Final"
        '
        'btn_Imprimir_Fatura_Final
        '
        Me.btn_Imprimir_Fatura_Final.BackColor = System.Drawing.SystemColors.Control
        Me.btn_Imprimir_Fatura_Final.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_Imprimir_Fatura_Final.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_Imprimir_Fatura_Final.Image = My.Resources.Resources.Impressora32x32
        Me.btn_Imprimir_Fatura_Final.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_Imprimir_Fatura_Final.Location = New System.Drawing.Point(545, 462)
        Me.btn_Imprimir_Fatura_Final.Name = "btn_Imprimir_Fatura_Final"
        Me.btn_Imprimir_Fatura_Final.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_Imprimir_Fatura_Final.Size = New System.Drawing.Size(73, 57)
        Me.btn_Imprimir_Fatura_Final.TabIndex = 7
        Me.btn_Imprimir_Fatura_Final.Text = "Im&primir"
        Me.btn_Imprimir_Fatura_Final.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Imprimir_Fatura_Final.UseVisualStyleBackColor = True
        Me.btn_Imprimir_Fatura_Final.Visible = False
        '
        'btn_Fatura_Final_Calcular
        '
        Me.btn_Fatura_Final_Calcular.BackColor = System.Drawing.SystemColors.Control
        Me.btn_Fatura_Final_Calcular.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_Fatura_Final_Calcular.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_Fatura_Final_Calcular.Image = My.Resources.Resources.Calc_32x32
        Me.btn_Fatura_Final_Calcular.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_Fatura_Final_Calcular.Location = New System.Drawing.Point(619, 462)
        Me.btn_Fatura_Final_Calcular.Name = "btn_Fatura_Final_Calcular"
        Me.btn_Fatura_Final_Calcular.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_Fatura_Final_Calcular.Size = New System.Drawing.Size(73, 57)
        Me.btn_Fatura_Final_Calcular.TabIndex = 6
        Me.btn_Fatura_Final_Calcular.Text = "&Calcular"
        Me.btn_Fatura_Final_Calcular.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Fatura_Final_Calcular.UseVisualStyleBackColor = True
        Me.btn_Fatura_Final_Calcular.Visible = False
        '
        'tb_Refaturamento_Fatura_Final
        '
        Me.tb_Refaturamento_Fatura_Final.Controls.Add(Me.tb_Refaturamento_Fatura_Final_Fatura_Final)
        Me.tb_Refaturamento_Fatura_Final.Controls.Add(Me.tb_Refaturamento_Fatura_Final_Refaturamento)
        Me.tb_Refaturamento_Fatura_Final.Location = New System.Drawing.Point(6, 6)
        Me.tb_Refaturamento_Fatura_Final.Name = "tb_Refaturamento_Fatura_Final"
        Me.tb_Refaturamento_Fatura_Final.SelectedIndex = 0
        Me.tb_Refaturamento_Fatura_Final.Size = New System.Drawing.Size(368, 664)
        Me.tb_Refaturamento_Fatura_Final.TabIndex = 0
        '
        'tb_Refaturamento_Fatura_Final_Fatura_Final
        '
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.BackColor = System.Drawing.SystemColors.Control
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.Label20)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.Label19)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.Label18)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.Label17)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.Label16)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.Label15)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.Label14)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.Label13)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.Label12)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.Label11)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.Label10)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.txt_Fatura_Final_TENSAO)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.txt_Fatura_Final_NumMED)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.txt_Fatura_Final_CFOP)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.txt_Fatura_Final_TA)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.txt_Fatura_Final_Unid_ID)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.txt_Fatura_Final_ConsID)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.txt_Fatura_Final_Situacao_Unidade_Consumidora)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.txt_Fatura_Final_Zona)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.lbl_Fatura_Final_Informacao_Fatura)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.lbl_Fatura_Final_Informacao)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.txt_Fatura_Final_Livro)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.txt_Fatura_Final_Conta)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.btn_Fatura_Final_Busca_Nota_Fiscal)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.txt_Fatura_Final_Nome_Unidade_Consumidora)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Controls.Add(Me.gbx_Fatura_Final_Nota_Fiscal)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Location = New System.Drawing.Point(4, 22)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Name = "tb_Refaturamento_Fatura_Final_Fatura_Final"
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Padding = New System.Windows.Forms.Padding(3)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Size = New System.Drawing.Size(360, 638)
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.TabIndex = 0
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.Text = "Fatura Final"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(227, 381)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 13)
        Me.Label20.TabIndex = 29
        Me.Label20.Text = "tensão:"
        Me.Label20.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(59, 381)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(45, 13)
        Me.Label19.TabIndex = 28
        Me.Label19.Text = "unid_id:"
        Me.Label19.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(115, 381)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(21, 13)
        Me.Label18.TabIndex = 27
        Me.Label18.Text = "ta:"
        Me.Label18.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(171, 381)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 13)
        Me.Label17.TabIndex = 26
        Me.Label17.Text = "cfop:"
        Me.Label17.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(283, 381)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(49, 13)
        Me.Label16.TabIndex = 25
        Me.Label16.Text = "medidor:"
        Me.Label16.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 381)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(43, 13)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "cons_id"
        Me.Label15.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(219, 3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(69, 13)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "Situação UC:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(59, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(34, 13)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Livro:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(105, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 13)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Conta:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(35, 13)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Zona:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(67, 13)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Consumidor:"
        '
        'txt_Fatura_Final_TENSAO
        '
        Me.txt_Fatura_Final_TENSAO.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Fatura_Final_TENSAO.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_TENSAO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_TENSAO.Location = New System.Drawing.Point(230, 397)
        Me.txt_Fatura_Final_TENSAO.MaxLength = 0
        Me.txt_Fatura_Final_TENSAO.Name = "txt_Fatura_Final_TENSAO"
        Me.txt_Fatura_Final_TENSAO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_TENSAO.Size = New System.Drawing.Size(50, 21)
        Me.txt_Fatura_Final_TENSAO.TabIndex = 18
        Me.txt_Fatura_Final_TENSAO.TabStop = False
        Me.txt_Fatura_Final_TENSAO.Visible = False
        '
        'txt_Fatura_Final_NumMED
        '
        Me.txt_Fatura_Final_NumMED.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Fatura_Final_NumMED.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_NumMED.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_NumMED.Location = New System.Drawing.Point(286, 397)
        Me.txt_Fatura_Final_NumMED.MaxLength = 0
        Me.txt_Fatura_Final_NumMED.Name = "txt_Fatura_Final_NumMED"
        Me.txt_Fatura_Final_NumMED.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_NumMED.Size = New System.Drawing.Size(68, 21)
        Me.txt_Fatura_Final_NumMED.TabIndex = 17
        Me.txt_Fatura_Final_NumMED.TabStop = False
        Me.txt_Fatura_Final_NumMED.Visible = False
        '
        'txt_Fatura_Final_CFOP
        '
        Me.txt_Fatura_Final_CFOP.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Fatura_Final_CFOP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_CFOP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_CFOP.Location = New System.Drawing.Point(174, 397)
        Me.txt_Fatura_Final_CFOP.MaxLength = 0
        Me.txt_Fatura_Final_CFOP.Name = "txt_Fatura_Final_CFOP"
        Me.txt_Fatura_Final_CFOP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_CFOP.Size = New System.Drawing.Size(50, 21)
        Me.txt_Fatura_Final_CFOP.TabIndex = 16
        Me.txt_Fatura_Final_CFOP.TabStop = False
        Me.txt_Fatura_Final_CFOP.Visible = False
        '
        'txt_Fatura_Final_TA
        '
        Me.txt_Fatura_Final_TA.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Fatura_Final_TA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_TA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_TA.Location = New System.Drawing.Point(118, 397)
        Me.txt_Fatura_Final_TA.MaxLength = 0
        Me.txt_Fatura_Final_TA.Name = "txt_Fatura_Final_TA"
        Me.txt_Fatura_Final_TA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_TA.Size = New System.Drawing.Size(50, 21)
        Me.txt_Fatura_Final_TA.TabIndex = 15
        Me.txt_Fatura_Final_TA.TabStop = False
        Me.txt_Fatura_Final_TA.Visible = False
        '
        'txt_Fatura_Final_Unid_ID
        '
        Me.txt_Fatura_Final_Unid_ID.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Fatura_Final_Unid_ID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_Unid_ID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_Unid_ID.Location = New System.Drawing.Point(62, 397)
        Me.txt_Fatura_Final_Unid_ID.MaxLength = 0
        Me.txt_Fatura_Final_Unid_ID.Name = "txt_Fatura_Final_Unid_ID"
        Me.txt_Fatura_Final_Unid_ID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_Unid_ID.Size = New System.Drawing.Size(50, 21)
        Me.txt_Fatura_Final_Unid_ID.TabIndex = 14
        Me.txt_Fatura_Final_Unid_ID.TabStop = False
        Me.txt_Fatura_Final_Unid_ID.Visible = False
        '
        'txt_Fatura_Final_ConsID
        '
        Me.txt_Fatura_Final_ConsID.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Fatura_Final_ConsID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_ConsID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_ConsID.Location = New System.Drawing.Point(6, 397)
        Me.txt_Fatura_Final_ConsID.MaxLength = 0
        Me.txt_Fatura_Final_ConsID.Name = "txt_Fatura_Final_ConsID"
        Me.txt_Fatura_Final_ConsID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_ConsID.Size = New System.Drawing.Size(50, 21)
        Me.txt_Fatura_Final_ConsID.TabIndex = 13
        Me.txt_Fatura_Final_ConsID.TabStop = False
        Me.txt_Fatura_Final_ConsID.Visible = False
        '
        'gbx_Fatura_Final_Nota_Fiscal
        '
        Me.gbx_Fatura_Final_Nota_Fiscal.BackColor = System.Drawing.SystemColors.Control
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.Label9)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.Label8)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.Label7)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.lbl_Fatura_Final_Consumo)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.txt_Fatura_Final_Consumo)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.txt_Fatura_Final_Leitura_Anterior)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.txt_Fatura_Final_Leitura_Atual)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.txt_Fatura_Final_Data_Leitura_Atual)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.lbl_Fatura_Final_Leitura_Anterior)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.lbl_Fatura_Final_Leitura_Atual)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.txt_Fatura_Final_Data_Leitura_Anterior)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.txt_Fatura_Final_Estado_Nota_Fiscal)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.txt_Fatura_Final_Data_Vencimento)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.lbl_Fatura_Final_Data_Leitura_Atual)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.lbl_Fatura_Final_Data_Leitua_Anterior)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.txt_Fatura_Final_Mes_Ano_Nota_Fiscal)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.lbl_Fatura_Final_Data_Vencimento)
        Me.gbx_Fatura_Final_Nota_Fiscal.Controls.Add(Me.txt_Fatura_Final_Numero_Nota_Fiscal)
        Me.gbx_Fatura_Final_Nota_Fiscal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbx_Fatura_Final_Nota_Fiscal.Location = New System.Drawing.Point(6, 87)
        Me.gbx_Fatura_Final_Nota_Fiscal.Name = "gbx_Fatura_Final_Nota_Fiscal"
        Me.gbx_Fatura_Final_Nota_Fiscal.Padding = New System.Windows.Forms.Padding(0)
        Me.gbx_Fatura_Final_Nota_Fiscal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbx_Fatura_Final_Nota_Fiscal.Size = New System.Drawing.Size(348, 161)
        Me.gbx_Fatura_Final_Nota_Fiscal.TabIndex = 9
        Me.gbx_Fatura_Final_Nota_Fiscal.TabStop = False
        Me.gbx_Fatura_Final_Nota_Fiscal.Text = "Faturamento"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(225, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 13)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Situação:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(114, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Mês/Ano"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Número Nota"
        '
        'txt_Fatura_Final_Data_Leitura_Atual
        '
        Me.txt_Fatura_Final_Data_Leitura_Atual.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Fatura_Final_Data_Leitura_Atual.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_Data_Leitura_Atual.ForeColor = System.Drawing.SystemColors.WindowText
    End Sub

End Class
