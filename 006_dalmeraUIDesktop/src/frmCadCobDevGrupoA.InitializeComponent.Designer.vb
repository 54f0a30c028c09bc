Partial Friend Class frmCadCobDevGrupoA
	Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadCobDevGrupoA))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me._fmeAux_6 = New System.Windows.Forms.GroupBox
		Me.txtTar_N_Con_P = New System.Windows.Forms.TextBox
		Me.txtTar_N_Ban_P = New System.Windows.Forms.TextBox
		Me.txtTar_N_Dem_P = New System.Windows.Forms.TextBox
		Me.txtTar_N_Rea_P = New System.Windows.Forms.TextBox
		Me.txtTar_N_Con_F = New System.Windows.Forms.TextBox
		Me.txtTar_N_Ban_F = New System.Windows.Forms.TextBox
		Me.txtTar_N_Dem_F = New System.Windows.Forms.TextBox
		Me.txtTar_N_Rea_F = New System.Windows.Forms.TextBox
		Me._lblAux_45 = New System.Windows.Forms.Label
		Me._lblAux_44 = New System.Windows.Forms.Label
		Me._lblAux_43 = New System.Windows.Forms.Label
		Me._lblAux_42 = New System.Windows.Forms.Label
		Me._lblAux_41 = New System.Windows.Forms.Label
		Me._lblAux_40 = New System.Windows.Forms.Label
		Me.txtTa = New System.Windows.Forms.TextBox
		Me.txtMesAnoFat = New System.Windows.Forms.TextBox
		Me.cmdLocalizaFatura = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdSalvar = New System.Windows.Forms.Button
		Me.txtNome = New System.Windows.Forms.TextBox
		Me.txtMesAno = New System.Windows.Forms.TextBox
		Me.txtNumNf = New System.Windows.Forms.TextBox
		Me.txtZona = New System.Windows.Forms.TextBox
		Me.txtLivro = New System.Windows.Forms.TextBox
		Me.txtConta = New System.Windows.Forms.TextBox
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox
		Me.txtQtd_Rea_F = New System.Windows.Forms.TextBox
		Me.txtQtd_Dem_F = New System.Windows.Forms.TextBox
		Me.txtQtd_Con_F = New System.Windows.Forms.TextBox
		Me.txtQtd_Rea_P = New System.Windows.Forms.TextBox
		Me.txtQtd_Dem_P = New System.Windows.Forms.TextBox
		Me.txtQtd_Con_P = New System.Windows.Forms.TextBox
		Me._lblAux_8 = New System.Windows.Forms.Label
		Me._lblAux_7 = New System.Windows.Forms.Label
		Me._lblAux_5 = New System.Windows.Forms.Label
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox
		Me.txtTar_Liv_P = New System.Windows.Forms.TextBox
		Me.txtTar_Liv_FP = New System.Windows.Forms.TextBox
		Me.txtTar_Rea_F = New System.Windows.Forms.TextBox
		Me.txtTar_Dem_F = New System.Windows.Forms.TextBox
		Me.txtTar_Ban_F = New System.Windows.Forms.TextBox
		Me.txtTar_Con_F = New System.Windows.Forms.TextBox
		Me.txtTar_Rea_P = New System.Windows.Forms.TextBox
		Me.txtTar_Dem_P = New System.Windows.Forms.TextBox
		Me.txtTar_Ban_P = New System.Windows.Forms.TextBox
		Me.txtTar_Con_P = New System.Windows.Forms.TextBox
		Me._lblAux_46 = New System.Windows.Forms.Label
		Me._lblAux_15 = New System.Windows.Forms.Label
		Me._lblAux_14 = New System.Windows.Forms.Label
		Me._lblAux_11 = New System.Windows.Forms.Label
		Me._lblAux_10 = New System.Windows.Forms.Label
		Me._lblAux_9 = New System.Windows.Forms.Label
		Me._lblAux_6 = New System.Windows.Forms.Label
		Me._fmeAux_2 = New System.Windows.Forms.GroupBox
		Me.txtVlr_Con_P = New System.Windows.Forms.TextBox
		Me.txtVlr_Ban_P = New System.Windows.Forms.TextBox
		Me.txtVlr_Dem_P = New System.Windows.Forms.TextBox
		Me.txtVlr_Rea_P = New System.Windows.Forms.TextBox
		Me.txtVlr_Con_F = New System.Windows.Forms.TextBox
		Me.txtVlr_Ban_F = New System.Windows.Forms.TextBox
		Me.txtVlr_Dem_F = New System.Windows.Forms.TextBox
		Me.txtVlr_Rea_F = New System.Windows.Forms.TextBox
		Me._lblAux_21 = New System.Windows.Forms.Label
		Me._lblAux_20 = New System.Windows.Forms.Label
		Me._lblAux_19 = New System.Windows.Forms.Label
		Me._lblAux_18 = New System.Windows.Forms.Label
		Me._lblAux_17 = New System.Windows.Forms.Label
		Me._lblAux_16 = New System.Windows.Forms.Label
		Me._fmeAux_5 = New System.Windows.Forms.GroupBox
		Me.txtNQtd_Con_P = New System.Windows.Forms.TextBox
		Me.txtNQtd_Dem_P = New System.Windows.Forms.TextBox
		Me.txtNQtd_Rea_P = New System.Windows.Forms.TextBox
		Me.txtNQtd_Con_F = New System.Windows.Forms.TextBox
		Me.txtNQtd_Dem_F = New System.Windows.Forms.TextBox
		Me.txtNQtd_Rea_F = New System.Windows.Forms.TextBox
		Me._lblAux_36 = New System.Windows.Forms.Label
		Me._lblAux_35 = New System.Windows.Forms.Label
		Me._lblAux_34 = New System.Windows.Forms.Label
		Me._lblAux_13 = New System.Windows.Forms.Label
		Me._lblAux_12 = New System.Windows.Forms.Label
		Me._fmeAux_3 = New System.Windows.Forms.GroupBox
		Me.txtNVlr_Rea_F = New System.Windows.Forms.TextBox
		Me.txtNVlr_Dem_F = New System.Windows.Forms.TextBox
		Me.txtNVlr_Ban_F = New System.Windows.Forms.TextBox
		Me.txtNVlr_Con_F = New System.Windows.Forms.TextBox
		Me.txtNVlr_Rea_P = New System.Windows.Forms.TextBox
		Me.txtNVlr_Dem_P = New System.Windows.Forms.TextBox
		Me.txtNVlr_Ban_P = New System.Windows.Forms.TextBox
		Me.txtNVlr_Con_P = New System.Windows.Forms.TextBox
		Me._lblAux_27 = New System.Windows.Forms.Label
		Me._lblAux_26 = New System.Windows.Forms.Label
		Me._lblAux_25 = New System.Windows.Forms.Label
		Me._lblAux_24 = New System.Windows.Forms.Label
		Me._lblAux_23 = New System.Windows.Forms.Label
		Me._lblAux_22 = New System.Windows.Forms.Label
		Me._fmeAux_4 = New System.Windows.Forms.GroupBox
		Me.txtDVlr_Con_P = New System.Windows.Forms.TextBox
		Me.txtDVlr_Ban_P = New System.Windows.Forms.TextBox
		Me.txtDVlr_Dem_P = New System.Windows.Forms.TextBox
		Me.txtDVlr_Rea_P = New System.Windows.Forms.TextBox
		Me.txtDVlr_Con_F = New System.Windows.Forms.TextBox
		Me.txtDVlr_Ban_F = New System.Windows.Forms.TextBox
		Me.txtDVlr_Dem_F = New System.Windows.Forms.TextBox
		Me.txtDVlr_Rea_F = New System.Windows.Forms.TextBox
		Me._lblAux_33 = New System.Windows.Forms.Label
		Me._lblAux_32 = New System.Windows.Forms.Label
		Me._lblAux_31 = New System.Windows.Forms.Label
		Me._lblAux_30 = New System.Windows.Forms.Label
		Me._lblAux_29 = New System.Windows.Forms.Label
		Me._lblAux_28 = New System.Windows.Forms.Label
		Me._lblAux_39 = New System.Windows.Forms.Label
		Me._lblAux_38 = New System.Windows.Forms.Label
		Me._lblAux_37 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me._lblAux_4 = New System.Windows.Forms.Label
		Me._lblAux_3 = New System.Windows.Forms.Label
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me._fmeAux_6.SuspendLayout()
		Me._fmeAux_1.SuspendLayout()
		Me._fmeAux_0.SuspendLayout()
		Me._fmeAux_2.SuspendLayout()
		Me._fmeAux_5.SuspendLayout()
		Me._fmeAux_3.SuspendLayout()
		Me._fmeAux_4.SuspendLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'_fmeAux_6
		'
		Me._fmeAux_6.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_6.Controls.Add(Me.txtTar_N_Con_P)
		Me._fmeAux_6.Controls.Add(Me.txtTar_N_Ban_P)
		Me._fmeAux_6.Controls.Add(Me.txtTar_N_Dem_P)
		Me._fmeAux_6.Controls.Add(Me.txtTar_N_Rea_P)
		Me._fmeAux_6.Controls.Add(Me.txtTar_N_Con_F)
		Me._fmeAux_6.Controls.Add(Me.txtTar_N_Ban_F)
		Me._fmeAux_6.Controls.Add(Me.txtTar_N_Dem_F)
		Me._fmeAux_6.Controls.Add(Me.txtTar_N_Rea_F)
		Me._fmeAux_6.Controls.Add(Me._lblAux_45)
		Me._fmeAux_6.Controls.Add(Me._lblAux_44)
		Me._fmeAux_6.Controls.Add(Me._lblAux_43)
		Me._fmeAux_6.Controls.Add(Me._lblAux_42)
		Me._fmeAux_6.Controls.Add(Me._lblAux_41)
		Me._fmeAux_6.Controls.Add(Me._lblAux_40)
		Me._fmeAux_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_6, CType(6, Short))
		Me._fmeAux_6.Location = New System.Drawing.Point(571, 108)
		Me._fmeAux_6.Name = "_fmeAux_6"
		Me._fmeAux_6.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_6.Size = New System.Drawing.Size(277, 146)
		Me._fmeAux_6.TabIndex = 101
		Me._fmeAux_6.TabStop = False
		Me._fmeAux_6.Text = "Tarifas"
		'
		'txtTar_N_Con_P
		'
		Me.txtTar_N_Con_P.AcceptsReturn = True
		Me.txtTar_N_Con_P.BackColor = System.Drawing.SystemColors.Window
		Me.txtTar_N_Con_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_N_Con_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_N_Con_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_N_Con_P.Location = New System.Drawing.Point(54, 28)
		Me.txtTar_N_Con_P.MaxLength = 9
		Me.txtTar_N_Con_P.Name = "txtTar_N_Con_P"
		Me.txtTar_N_Con_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_N_Con_P.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_N_Con_P.TabIndex = 109
		Me.txtTar_N_Con_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTar_N_Ban_P
		'
		Me.txtTar_N_Ban_P.AcceptsReturn = True
		Me.txtTar_N_Ban_P.BackColor = System.Drawing.SystemColors.Window
		Me.txtTar_N_Ban_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_N_Ban_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_N_Ban_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_N_Ban_P.Location = New System.Drawing.Point(54, 58)
		Me.txtTar_N_Ban_P.MaxLength = 9
		Me.txtTar_N_Ban_P.Name = "txtTar_N_Ban_P"
		Me.txtTar_N_Ban_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_N_Ban_P.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_N_Ban_P.TabIndex = 108
		Me.txtTar_N_Ban_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTar_N_Dem_P
		'
		Me.txtTar_N_Dem_P.AcceptsReturn = True
		Me.txtTar_N_Dem_P.BackColor = System.Drawing.SystemColors.Window
		Me.txtTar_N_Dem_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_N_Dem_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_N_Dem_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_N_Dem_P.Location = New System.Drawing.Point(54, 88)
		Me.txtTar_N_Dem_P.MaxLength = 9
		Me.txtTar_N_Dem_P.Name = "txtTar_N_Dem_P"
		Me.txtTar_N_Dem_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_N_Dem_P.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_N_Dem_P.TabIndex = 107
		Me.txtTar_N_Dem_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTar_N_Rea_P
		'
		Me.txtTar_N_Rea_P.AcceptsReturn = True
		Me.txtTar_N_Rea_P.BackColor = System.Drawing.SystemColors.Window
		Me.txtTar_N_Rea_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_N_Rea_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_N_Rea_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_N_Rea_P.Location = New System.Drawing.Point(54, 118)
		Me.txtTar_N_Rea_P.MaxLength = 9
		Me.txtTar_N_Rea_P.Name = "txtTar_N_Rea_P"
		Me.txtTar_N_Rea_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_N_Rea_P.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_N_Rea_P.TabIndex = 106
		Me.txtTar_N_Rea_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTar_N_Con_F
		'
		Me.txtTar_N_Con_F.AcceptsReturn = True
		Me.txtTar_N_Con_F.BackColor = System.Drawing.SystemColors.Window
		Me.txtTar_N_Con_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_N_Con_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_N_Con_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_N_Con_F.Location = New System.Drawing.Point(163, 28)
		Me.txtTar_N_Con_F.MaxLength = 9
		Me.txtTar_N_Con_F.Name = "txtTar_N_Con_F"
		Me.txtTar_N_Con_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_N_Con_F.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_N_Con_F.TabIndex = 105
		Me.txtTar_N_Con_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTar_N_Ban_F
		'
		Me.txtTar_N_Ban_F.AcceptsReturn = True
		Me.txtTar_N_Ban_F.BackColor = System.Drawing.SystemColors.Window
		Me.txtTar_N_Ban_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_N_Ban_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_N_Ban_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_N_Ban_F.Location = New System.Drawing.Point(163, 58)
		Me.txtTar_N_Ban_F.MaxLength = 9
		Me.txtTar_N_Ban_F.Name = "txtTar_N_Ban_F"
		Me.txtTar_N_Ban_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_N_Ban_F.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_N_Ban_F.TabIndex = 104
		Me.txtTar_N_Ban_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTar_N_Dem_F
		'
		Me.txtTar_N_Dem_F.AcceptsReturn = True
		Me.txtTar_N_Dem_F.BackColor = System.Drawing.SystemColors.Window
		Me.txtTar_N_Dem_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_N_Dem_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_N_Dem_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_N_Dem_F.Location = New System.Drawing.Point(163, 88)
		Me.txtTar_N_Dem_F.MaxLength = 9
		Me.txtTar_N_Dem_F.Name = "txtTar_N_Dem_F"
		Me.txtTar_N_Dem_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_N_Dem_F.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_N_Dem_F.TabIndex = 103
		Me.txtTar_N_Dem_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTar_N_Rea_F
		'
		Me.txtTar_N_Rea_F.AcceptsReturn = True
		Me.txtTar_N_Rea_F.BackColor = System.Drawing.SystemColors.Window
		Me.txtTar_N_Rea_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_N_Rea_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_N_Rea_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_N_Rea_F.Location = New System.Drawing.Point(163, 118)
		Me.txtTar_N_Rea_F.MaxLength = 9
		Me.txtTar_N_Rea_F.Name = "txtTar_N_Rea_F"
		Me.txtTar_N_Rea_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_N_Rea_F.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_N_Rea_F.TabIndex = 102
		Me.txtTar_N_Rea_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblAux_45
		'
		Me._lblAux_45.AutoSize = True
		Me._lblAux_45.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_45.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_45.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_45, CType(45, Short))
		Me._lblAux_45.Location = New System.Drawing.Point(6, 63)
		Me._lblAux_45.Name = "_lblAux_45"
		Me._lblAux_45.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_45.Size = New System.Drawing.Size(49, 13)
		Me._lblAux_45.TabIndex = 115
		Me._lblAux_45.Text = "Bandeira"
		'
		'_lblAux_44
		'
		Me._lblAux_44.AutoSize = True
		Me._lblAux_44.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_44.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_44.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_44, CType(44, Short))
		Me._lblAux_44.Location = New System.Drawing.Point(6, 33)
		Me._lblAux_44.Name = "_lblAux_44"
		Me._lblAux_44.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_44.Size = New System.Drawing.Size(51, 13)
		Me._lblAux_44.TabIndex = 114
		Me._lblAux_44.Text = "Consumo"
		'
		'_lblAux_43
		'
		Me._lblAux_43.AutoSize = True
		Me._lblAux_43.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_43.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_43.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_43, CType(43, Short))
		Me._lblAux_43.Location = New System.Drawing.Point(6, 93)
		Me._lblAux_43.Name = "_lblAux_43"
		Me._lblAux_43.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_43.Size = New System.Drawing.Size(52, 13)
		Me._lblAux_43.TabIndex = 113
		Me._lblAux_43.Text = "Demanda"
		'
		'_lblAux_42
		'
		Me._lblAux_42.AutoSize = True
		Me._lblAux_42.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_42.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_42.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_42, CType(42, Short))
		Me._lblAux_42.Location = New System.Drawing.Point(6, 123)
		Me._lblAux_42.Name = "_lblAux_42"
		Me._lblAux_42.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_42.Size = New System.Drawing.Size(44, 13)
		Me._lblAux_42.TabIndex = 112
		Me._lblAux_42.Text = "Reativo"
		'
		'_lblAux_41
		'
		Me._lblAux_41.AutoSize = True
		Me._lblAux_41.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_41.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_41.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_41, CType(41, Short))
		Me._lblAux_41.Location = New System.Drawing.Point(84, 12)
		Me._lblAux_41.Name = "_lblAux_41"
		Me._lblAux_41.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_41.Size = New System.Drawing.Size(35, 13)
		Me._lblAux_41.TabIndex = 111
		Me._lblAux_41.Text = "Ponta"
		'
		'_lblAux_40
		'
		Me._lblAux_40.AutoSize = True
		Me._lblAux_40.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_40.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_40.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_40, CType(40, Short))
		Me._lblAux_40.Location = New System.Drawing.Point(173, 12)
		Me._lblAux_40.Name = "_lblAux_40"
		Me._lblAux_40.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_40.Size = New System.Drawing.Size(75, 13)
		Me._lblAux_40.TabIndex = 110
		Me._lblAux_40.Text = "Fora de Ponta"
		'
		'txtTa
		'
		Me.txtTa.AcceptsReturn = True
		Me.txtTa.BackColor = System.Drawing.SystemColors.Control
		Me.txtTa.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTa.ForeColor = System.Drawing.Color.Black
		Me.txtTa.Location = New System.Drawing.Point(652, 29)
		Me.txtTa.MaxLength = 0
		Me.txtTa.Name = "txtTa"
		Me.txtTa.ReadOnly = True
		Me.txtTa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTa.Size = New System.Drawing.Size(57, 21)
		Me.txtTa.TabIndex = 9
		Me.txtTa.TabStop = False
		Me.txtTa.Tag = "consum"
		Me.txtTa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtMesAnoFat
		'
		Me.txtMesAnoFat.AcceptsReturn = True
		Me.txtMesAnoFat.BackColor = System.Drawing.SystemColors.Window
		Me.txtMesAnoFat.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMesAnoFat.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMesAnoFat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMesAnoFat.Location = New System.Drawing.Point(289, 78)
		Me.txtMesAnoFat.MaxLength = 7
		Me.txtMesAnoFat.Name = "txtMesAnoFat"
		Me.txtMesAnoFat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMesAnoFat.Size = New System.Drawing.Size(81, 21)
		Me.txtMesAnoFat.TabIndex = 16
		Me.txtMesAnoFat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'cmdLocalizaFatura
		'
		Me.cmdLocalizaFatura.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizaFatura.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizaFatura.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizaFatura.Image = CType(resources.GetObject("cmdLocalizaFatura.Image"), System.Drawing.Image)
		Me.cmdLocalizaFatura.Location = New System.Drawing.Point(182, 75)
		Me.cmdLocalizaFatura.Name = "cmdLocalizaFatura"
		Me.cmdLocalizaFatura.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizaFatura.Size = New System.Drawing.Size(29, 26)
		Me.cmdLocalizaFatura.TabIndex = 14
		Me.cmdLocalizaFatura.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdLocalizaFatura.UseVisualStyleBackColor = False
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
		Me.cmdFechar.Location = New System.Drawing.Point(74, 1)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
		Me.cmdFechar.TabIndex = 1
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdSalvar
		'
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Image = CType(resources.GetObject("cmdSalvar.Image"), System.Drawing.Image)
		Me.cmdSalvar.Location = New System.Drawing.Point(1, 1)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(73, 57)
		Me.cmdSalvar.TabIndex = 0
		Me.cmdSalvar.Text = "&Salvar"
		Me.cmdSalvar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdSalvar.UseVisualStyleBackColor = False
		'
		'txtNome
		'
		Me.txtNome.AcceptsReturn = True
		Me.txtNome.BackColor = System.Drawing.SystemColors.Control
		Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNome.Location = New System.Drawing.Point(283, 29)
		Me.txtNome.MaxLength = 0
		Me.txtNome.Name = "txtNome"
		Me.txtNome.ReadOnly = True
		Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNome.Size = New System.Drawing.Size(367, 21)
		Me.txtNome.TabIndex = 7
		Me.txtNome.TabStop = False
		'
		'txtMesAno
		'
		Me.txtMesAno.AcceptsReturn = True
		Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
		Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMesAno.Location = New System.Drawing.Point(98, 78)
		Me.txtMesAno.MaxLength = 7
		Me.txtMesAno.Name = "txtMesAno"
		Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMesAno.Size = New System.Drawing.Size(81, 21)
		Me.txtMesAno.TabIndex = 13
		Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtNumNf
		'
		Me.txtNumNf.AcceptsReturn = True
		Me.txtNumNf.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumNf.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumNf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNumNf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumNf.Location = New System.Drawing.Point(7, 77)
		Me.txtNumNf.MaxLength = 9
		Me.txtNumNf.Name = "txtNumNf"
		Me.txtNumNf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumNf.Size = New System.Drawing.Size(88, 22)
		Me.txtNumNf.TabIndex = 11
		Me.txtNumNf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtZona
		'
		Me.txtZona.AcceptsReturn = True
		Me.txtZona.BackColor = System.Drawing.SystemColors.Control
		Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZona.Location = New System.Drawing.Point(151, 29)
		Me.txtZona.MaxLength = 3
		Me.txtZona.Name = "txtZona"
		Me.txtZona.ReadOnly = True
		Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZona.Size = New System.Drawing.Size(38, 21)
		Me.txtZona.TabIndex = 3
		Me.txtZona.TabStop = False
		Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtLivro
		'
		Me.txtLivro.AcceptsReturn = True
		Me.txtLivro.BackColor = System.Drawing.SystemColors.Control
		Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLivro.Location = New System.Drawing.Point(191, 29)
		Me.txtLivro.MaxLength = 2
		Me.txtLivro.Name = "txtLivro"
		Me.txtLivro.ReadOnly = True
		Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLivro.Size = New System.Drawing.Size(29, 21)
		Me.txtLivro.TabIndex = 4
		Me.txtLivro.TabStop = False
		Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtConta
		'
		Me.txtConta.AcceptsReturn = True
		Me.txtConta.BackColor = System.Drawing.SystemColors.Control
		Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConta.Location = New System.Drawing.Point(223, 29)
		Me.txtConta.MaxLength = 6
		Me.txtConta.Name = "txtConta"
		Me.txtConta.ReadOnly = True
		Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConta.Size = New System.Drawing.Size(57, 21)
		Me.txtConta.TabIndex = 5
		Me.txtConta.TabStop = False
		Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_fmeAux_1
		'
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.txtQtd_Rea_F)
		Me._fmeAux_1.Controls.Add(Me.txtQtd_Dem_F)
		Me._fmeAux_1.Controls.Add(Me.txtQtd_Con_F)
		Me._fmeAux_1.Controls.Add(Me.txtQtd_Rea_P)
		Me._fmeAux_1.Controls.Add(Me.txtQtd_Dem_P)
		Me._fmeAux_1.Controls.Add(Me.txtQtd_Con_P)
		Me._fmeAux_1.Controls.Add(Me._lblAux_8)
		Me._fmeAux_1.Controls.Add(Me._lblAux_7)
		Me._fmeAux_1.Controls.Add(Me._lblAux_5)
		Me._fmeAux_1.Controls.Add(Me._lblAux_2)
		Me._fmeAux_1.Controls.Add(Me._lblAux_1)
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(7, 103)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(277, 117)
		Me._fmeAux_1.TabIndex = 17
		Me._fmeAux_1.TabStop = False
		Me._fmeAux_1.Text = "Quantidades"
		'
		'txtQtd_Rea_F
		'
		Me.txtQtd_Rea_F.AcceptsReturn = True
		Me.txtQtd_Rea_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtQtd_Rea_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtQtd_Rea_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtQtd_Rea_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtQtd_Rea_F.Location = New System.Drawing.Point(163, 88)
		Me.txtQtd_Rea_F.MaxLength = 9
		Me.txtQtd_Rea_F.Name = "txtQtd_Rea_F"
		Me.txtQtd_Rea_F.ReadOnly = True
		Me.txtQtd_Rea_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtQtd_Rea_F.Size = New System.Drawing.Size(105, 22)
		Me.txtQtd_Rea_F.TabIndex = 28
		Me.txtQtd_Rea_F.TabStop = False
		Me.txtQtd_Rea_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtQtd_Dem_F
		'
		Me.txtQtd_Dem_F.AcceptsReturn = True
		Me.txtQtd_Dem_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtQtd_Dem_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtQtd_Dem_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtQtd_Dem_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtQtd_Dem_F.Location = New System.Drawing.Point(163, 58)
		Me.txtQtd_Dem_F.MaxLength = 9
		Me.txtQtd_Dem_F.Name = "txtQtd_Dem_F"
		Me.txtQtd_Dem_F.ReadOnly = True
		Me.txtQtd_Dem_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtQtd_Dem_F.Size = New System.Drawing.Size(105, 22)
		Me.txtQtd_Dem_F.TabIndex = 25
		Me.txtQtd_Dem_F.TabStop = False
		Me.txtQtd_Dem_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtQtd_Con_F
		'
		Me.txtQtd_Con_F.AcceptsReturn = True
		Me.txtQtd_Con_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtQtd_Con_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtQtd_Con_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtQtd_Con_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtQtd_Con_F.Location = New System.Drawing.Point(163, 28)
		Me.txtQtd_Con_F.MaxLength = 9
		Me.txtQtd_Con_F.Name = "txtQtd_Con_F"
		Me.txtQtd_Con_F.ReadOnly = True
		Me.txtQtd_Con_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtQtd_Con_F.Size = New System.Drawing.Size(105, 22)
		Me.txtQtd_Con_F.TabIndex = 22
		Me.txtQtd_Con_F.TabStop = False
		Me.txtQtd_Con_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtQtd_Rea_P
		'
		Me.txtQtd_Rea_P.AcceptsReturn = True
		Me.txtQtd_Rea_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtQtd_Rea_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtQtd_Rea_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtQtd_Rea_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtQtd_Rea_P.Location = New System.Drawing.Point(54, 88)
		Me.txtQtd_Rea_P.MaxLength = 9
		Me.txtQtd_Rea_P.Name = "txtQtd_Rea_P"
		Me.txtQtd_Rea_P.ReadOnly = True
		Me.txtQtd_Rea_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtQtd_Rea_P.Size = New System.Drawing.Size(105, 22)
		Me.txtQtd_Rea_P.TabIndex = 27
		Me.txtQtd_Rea_P.TabStop = False
		Me.txtQtd_Rea_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtQtd_Dem_P
		'
		Me.txtQtd_Dem_P.AcceptsReturn = True
		Me.txtQtd_Dem_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtQtd_Dem_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtQtd_Dem_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtQtd_Dem_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtQtd_Dem_P.Location = New System.Drawing.Point(54, 58)
		Me.txtQtd_Dem_P.MaxLength = 9
		Me.txtQtd_Dem_P.Name = "txtQtd_Dem_P"
		Me.txtQtd_Dem_P.ReadOnly = True
		Me.txtQtd_Dem_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtQtd_Dem_P.Size = New System.Drawing.Size(105, 22)
		Me.txtQtd_Dem_P.TabIndex = 24
		Me.txtQtd_Dem_P.TabStop = False
		Me.txtQtd_Dem_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtQtd_Con_P
		'
		Me.txtQtd_Con_P.AcceptsReturn = True
		Me.txtQtd_Con_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtQtd_Con_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtQtd_Con_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtQtd_Con_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtQtd_Con_P.Location = New System.Drawing.Point(54, 28)
		Me.txtQtd_Con_P.MaxLength = 9
		Me.txtQtd_Con_P.Name = "txtQtd_Con_P"
		Me.txtQtd_Con_P.ReadOnly = True
		Me.txtQtd_Con_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtQtd_Con_P.Size = New System.Drawing.Size(105, 22)
		Me.txtQtd_Con_P.TabIndex = 21
		Me.txtQtd_Con_P.TabStop = False
		Me.txtQtd_Con_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblAux_8
		'
		Me._lblAux_8.AutoSize = True
		Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
		Me._lblAux_8.Location = New System.Drawing.Point(6, 93)
		Me._lblAux_8.Name = "_lblAux_8"
		Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_8.Size = New System.Drawing.Size(44, 13)
		Me._lblAux_8.TabIndex = 26
		Me._lblAux_8.Text = "Reativo"
		'
		'_lblAux_7
		'
		Me._lblAux_7.AutoSize = True
		Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
		Me._lblAux_7.Location = New System.Drawing.Point(6, 63)
		Me._lblAux_7.Name = "_lblAux_7"
		Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_7.Size = New System.Drawing.Size(52, 13)
		Me._lblAux_7.TabIndex = 23
		Me._lblAux_7.Text = "Demanda"
		'
		'_lblAux_5
		'
		Me._lblAux_5.AutoSize = True
		Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
		Me._lblAux_5.Location = New System.Drawing.Point(6, 33)
		Me._lblAux_5.Name = "_lblAux_5"
		Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_5.Size = New System.Drawing.Size(51, 13)
		Me._lblAux_5.TabIndex = 20
		Me._lblAux_5.Text = "Consumo"
		'
		'_lblAux_2
		'
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(173, 12)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(75, 13)
		Me._lblAux_2.TabIndex = 19
		Me._lblAux_2.Text = "Fora de Ponta"
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(84, 12)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(35, 13)
		Me._lblAux_1.TabIndex = 18
		Me._lblAux_1.Text = "Ponta"
		'
		'_fmeAux_0
		'
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.txtTar_Liv_P)
		Me._fmeAux_0.Controls.Add(Me.txtTar_Liv_FP)
		Me._fmeAux_0.Controls.Add(Me.txtTar_Rea_F)
		Me._fmeAux_0.Controls.Add(Me.txtTar_Dem_F)
		Me._fmeAux_0.Controls.Add(Me.txtTar_Ban_F)
		Me._fmeAux_0.Controls.Add(Me.txtTar_Con_F)
		Me._fmeAux_0.Controls.Add(Me.txtTar_Rea_P)
		Me._fmeAux_0.Controls.Add(Me.txtTar_Dem_P)
		Me._fmeAux_0.Controls.Add(Me.txtTar_Ban_P)
		Me._fmeAux_0.Controls.Add(Me.txtTar_Con_P)
		Me._fmeAux_0.Controls.Add(Me._lblAux_46)
		Me._fmeAux_0.Controls.Add(Me._lblAux_15)
		Me._fmeAux_0.Controls.Add(Me._lblAux_14)
		Me._fmeAux_0.Controls.Add(Me._lblAux_11)
		Me._fmeAux_0.Controls.Add(Me._lblAux_10)
		Me._fmeAux_0.Controls.Add(Me._lblAux_9)
		Me._fmeAux_0.Controls.Add(Me._lblAux_6)
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(7, 220)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(277, 184)
		Me._fmeAux_0.TabIndex = 29
		Me._fmeAux_0.TabStop = False
		Me._fmeAux_0.Text = "Tarifas"
		'
		'txtTar_Liv_P
		'
		Me.txtTar_Liv_P.AcceptsReturn = True
		Me.txtTar_Liv_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtTar_Liv_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_Liv_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_Liv_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_Liv_P.Location = New System.Drawing.Point(54, 87)
		Me.txtTar_Liv_P.MaxLength = 9
		Me.txtTar_Liv_P.Name = "txtTar_Liv_P"
		Me.txtTar_Liv_P.ReadOnly = True
		Me.txtTar_Liv_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_Liv_P.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_Liv_P.TabIndex = 117
		Me.txtTar_Liv_P.TabStop = False
		Me.txtTar_Liv_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTar_Liv_FP
		'
		Me.txtTar_Liv_FP.AcceptsReturn = True
		Me.txtTar_Liv_FP.BackColor = System.Drawing.SystemColors.Control
		Me.txtTar_Liv_FP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_Liv_FP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_Liv_FP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_Liv_FP.Location = New System.Drawing.Point(163, 87)
		Me.txtTar_Liv_FP.MaxLength = 9
		Me.txtTar_Liv_FP.Name = "txtTar_Liv_FP"
		Me.txtTar_Liv_FP.ReadOnly = True
		Me.txtTar_Liv_FP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_Liv_FP.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_Liv_FP.TabIndex = 116
		Me.txtTar_Liv_FP.TabStop = False
		Me.txtTar_Liv_FP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTar_Rea_F
		'
		Me.txtTar_Rea_F.AcceptsReturn = True
		Me.txtTar_Rea_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtTar_Rea_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_Rea_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_Rea_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_Rea_F.Location = New System.Drawing.Point(163, 148)
		Me.txtTar_Rea_F.MaxLength = 9
		Me.txtTar_Rea_F.Name = "txtTar_Rea_F"
		Me.txtTar_Rea_F.ReadOnly = True
		Me.txtTar_Rea_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_Rea_F.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_Rea_F.TabIndex = 43
		Me.txtTar_Rea_F.TabStop = False
		Me.txtTar_Rea_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTar_Dem_F
		'
		Me.txtTar_Dem_F.AcceptsReturn = True
		Me.txtTar_Dem_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtTar_Dem_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_Dem_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_Dem_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_Dem_F.Location = New System.Drawing.Point(163, 118)
		Me.txtTar_Dem_F.MaxLength = 9
		Me.txtTar_Dem_F.Name = "txtTar_Dem_F"
		Me.txtTar_Dem_F.ReadOnly = True
		Me.txtTar_Dem_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_Dem_F.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_Dem_F.TabIndex = 40
		Me.txtTar_Dem_F.TabStop = False
		Me.txtTar_Dem_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTar_Ban_F
		'
		Me.txtTar_Ban_F.AcceptsReturn = True
		Me.txtTar_Ban_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtTar_Ban_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_Ban_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_Ban_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_Ban_F.Location = New System.Drawing.Point(163, 58)
		Me.txtTar_Ban_F.MaxLength = 9
		Me.txtTar_Ban_F.Name = "txtTar_Ban_F"
		Me.txtTar_Ban_F.ReadOnly = True
		Me.txtTar_Ban_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_Ban_F.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_Ban_F.TabIndex = 37
		Me.txtTar_Ban_F.TabStop = False
		Me.txtTar_Ban_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTar_Con_F
		'
		Me.txtTar_Con_F.AcceptsReturn = True
		Me.txtTar_Con_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtTar_Con_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_Con_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_Con_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_Con_F.Location = New System.Drawing.Point(162, 28)
		Me.txtTar_Con_F.MaxLength = 9
		Me.txtTar_Con_F.Name = "txtTar_Con_F"
		Me.txtTar_Con_F.ReadOnly = True
		Me.txtTar_Con_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_Con_F.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_Con_F.TabIndex = 34
		Me.txtTar_Con_F.TabStop = False
		Me.txtTar_Con_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTar_Rea_P
		'
		Me.txtTar_Rea_P.AcceptsReturn = True
		Me.txtTar_Rea_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtTar_Rea_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_Rea_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_Rea_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_Rea_P.Location = New System.Drawing.Point(54, 148)
		Me.txtTar_Rea_P.MaxLength = 9
		Me.txtTar_Rea_P.Name = "txtTar_Rea_P"
		Me.txtTar_Rea_P.ReadOnly = True
		Me.txtTar_Rea_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_Rea_P.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_Rea_P.TabIndex = 42
		Me.txtTar_Rea_P.TabStop = False
		Me.txtTar_Rea_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTar_Dem_P
		'
		Me.txtTar_Dem_P.AcceptsReturn = True
		Me.txtTar_Dem_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtTar_Dem_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_Dem_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_Dem_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_Dem_P.Location = New System.Drawing.Point(54, 118)
		Me.txtTar_Dem_P.MaxLength = 9
		Me.txtTar_Dem_P.Name = "txtTar_Dem_P"
		Me.txtTar_Dem_P.ReadOnly = True
		Me.txtTar_Dem_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_Dem_P.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_Dem_P.TabIndex = 39
		Me.txtTar_Dem_P.TabStop = False
		Me.txtTar_Dem_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTar_Ban_P
		'
		Me.txtTar_Ban_P.AcceptsReturn = True
		Me.txtTar_Ban_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtTar_Ban_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_Ban_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_Ban_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_Ban_P.Location = New System.Drawing.Point(54, 58)
		Me.txtTar_Ban_P.MaxLength = 9
		Me.txtTar_Ban_P.Name = "txtTar_Ban_P"
		Me.txtTar_Ban_P.ReadOnly = True
		Me.txtTar_Ban_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_Ban_P.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_Ban_P.TabIndex = 36
		Me.txtTar_Ban_P.TabStop = False
		Me.txtTar_Ban_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTar_Con_P
		'
		Me.txtTar_Con_P.AcceptsReturn = True
		Me.txtTar_Con_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtTar_Con_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTar_Con_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTar_Con_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTar_Con_P.Location = New System.Drawing.Point(54, 28)
		Me.txtTar_Con_P.MaxLength = 9
		Me.txtTar_Con_P.Name = "txtTar_Con_P"
		Me.txtTar_Con_P.ReadOnly = True
		Me.txtTar_Con_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTar_Con_P.Size = New System.Drawing.Size(105, 22)
		Me.txtTar_Con_P.TabIndex = 33
		Me.txtTar_Con_P.TabStop = False
		Me.txtTar_Con_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblAux_46
		'
		Me._lblAux_46.AutoSize = True
		Me._lblAux_46.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_46.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_46.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_46, CType(46, Short))
		Me._lblAux_46.Location = New System.Drawing.Point(6, 92)
		Me._lblAux_46.Name = "_lblAux_46"
		Me._lblAux_46.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_46.Size = New System.Drawing.Size(30, 13)
		Me._lblAux_46.TabIndex = 118
		Me._lblAux_46.Text = "Livre"
		'
		'_lblAux_15
		'
		Me._lblAux_15.AutoSize = True
		Me._lblAux_15.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
		Me._lblAux_15.Location = New System.Drawing.Point(173, 12)
		Me._lblAux_15.Name = "_lblAux_15"
		Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_15.Size = New System.Drawing.Size(75, 13)
		Me._lblAux_15.TabIndex = 31
		Me._lblAux_15.Text = "Fora de Ponta"
		'
		'_lblAux_14
		'
		Me._lblAux_14.AutoSize = True
		Me._lblAux_14.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
		Me._lblAux_14.Location = New System.Drawing.Point(84, 12)
		Me._lblAux_14.Name = "_lblAux_14"
		Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_14.Size = New System.Drawing.Size(35, 13)
		Me._lblAux_14.TabIndex = 30
		Me._lblAux_14.Text = "Ponta"
		'
		'_lblAux_11
		'
		Me._lblAux_11.AutoSize = True
		Me._lblAux_11.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
		Me._lblAux_11.Location = New System.Drawing.Point(6, 153)
		Me._lblAux_11.Name = "_lblAux_11"
		Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_11.Size = New System.Drawing.Size(44, 13)
		Me._lblAux_11.TabIndex = 41
		Me._lblAux_11.Text = "Reativo"
		'
		'_lblAux_10
		'
		Me._lblAux_10.AutoSize = True
		Me._lblAux_10.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
		Me._lblAux_10.Location = New System.Drawing.Point(6, 123)
		Me._lblAux_10.Name = "_lblAux_10"
		Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_10.Size = New System.Drawing.Size(52, 13)
		Me._lblAux_10.TabIndex = 38
		Me._lblAux_10.Text = "Demanda"
		'
		'_lblAux_9
		'
		Me._lblAux_9.AutoSize = True
		Me._lblAux_9.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
		Me._lblAux_9.Location = New System.Drawing.Point(6, 33)
		Me._lblAux_9.Name = "_lblAux_9"
		Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_9.Size = New System.Drawing.Size(51, 13)
		Me._lblAux_9.TabIndex = 32
		Me._lblAux_9.Text = "Consumo"
		'
		'_lblAux_6
		'
		Me._lblAux_6.AutoSize = True
		Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
		Me._lblAux_6.Location = New System.Drawing.Point(6, 63)
		Me._lblAux_6.Name = "_lblAux_6"
		Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_6.Size = New System.Drawing.Size(49, 13)
		Me._lblAux_6.TabIndex = 35
		Me._lblAux_6.Text = "Bandeira"
		'
		'_fmeAux_2
		'
		Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_2.Controls.Add(Me.txtVlr_Con_P)
		Me._fmeAux_2.Controls.Add(Me.txtVlr_Ban_P)
		Me._fmeAux_2.Controls.Add(Me.txtVlr_Dem_P)
		Me._fmeAux_2.Controls.Add(Me.txtVlr_Rea_P)
		Me._fmeAux_2.Controls.Add(Me.txtVlr_Con_F)
		Me._fmeAux_2.Controls.Add(Me.txtVlr_Ban_F)
		Me._fmeAux_2.Controls.Add(Me.txtVlr_Dem_F)
		Me._fmeAux_2.Controls.Add(Me.txtVlr_Rea_F)
		Me._fmeAux_2.Controls.Add(Me._lblAux_21)
		Me._fmeAux_2.Controls.Add(Me._lblAux_20)
		Me._fmeAux_2.Controls.Add(Me._lblAux_19)
		Me._fmeAux_2.Controls.Add(Me._lblAux_18)
		Me._fmeAux_2.Controls.Add(Me._lblAux_17)
		Me._fmeAux_2.Controls.Add(Me._lblAux_16)
		Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
		Me._fmeAux_2.Location = New System.Drawing.Point(7, 408)
		Me._fmeAux_2.Name = "_fmeAux_2"
		Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_2.Size = New System.Drawing.Size(277, 146)
		Me._fmeAux_2.TabIndex = 44
		Me._fmeAux_2.TabStop = False
		Me._fmeAux_2.Text = "Valores"
		'
		'txtVlr_Con_P
		'
		Me.txtVlr_Con_P.AcceptsReturn = True
		Me.txtVlr_Con_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtVlr_Con_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlr_Con_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtVlr_Con_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlr_Con_P.Location = New System.Drawing.Point(54, 28)
		Me.txtVlr_Con_P.MaxLength = 9
		Me.txtVlr_Con_P.Name = "txtVlr_Con_P"
		Me.txtVlr_Con_P.ReadOnly = True
		Me.txtVlr_Con_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlr_Con_P.Size = New System.Drawing.Size(105, 22)
		Me.txtVlr_Con_P.TabIndex = 48
		Me.txtVlr_Con_P.TabStop = False
		Me.txtVlr_Con_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlr_Ban_P
		'
		Me.txtVlr_Ban_P.AcceptsReturn = True
		Me.txtVlr_Ban_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtVlr_Ban_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlr_Ban_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtVlr_Ban_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlr_Ban_P.Location = New System.Drawing.Point(54, 58)
		Me.txtVlr_Ban_P.MaxLength = 9
		Me.txtVlr_Ban_P.Name = "txtVlr_Ban_P"
		Me.txtVlr_Ban_P.ReadOnly = True
		Me.txtVlr_Ban_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlr_Ban_P.Size = New System.Drawing.Size(105, 22)
		Me.txtVlr_Ban_P.TabIndex = 51
		Me.txtVlr_Ban_P.TabStop = False
		Me.txtVlr_Ban_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlr_Dem_P
		'
		Me.txtVlr_Dem_P.AcceptsReturn = True
		Me.txtVlr_Dem_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtVlr_Dem_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlr_Dem_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtVlr_Dem_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlr_Dem_P.Location = New System.Drawing.Point(54, 88)
		Me.txtVlr_Dem_P.MaxLength = 9
		Me.txtVlr_Dem_P.Name = "txtVlr_Dem_P"
		Me.txtVlr_Dem_P.ReadOnly = True
		Me.txtVlr_Dem_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlr_Dem_P.Size = New System.Drawing.Size(105, 22)
		Me.txtVlr_Dem_P.TabIndex = 54
		Me.txtVlr_Dem_P.TabStop = False
		Me.txtVlr_Dem_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlr_Rea_P
		'
		Me.txtVlr_Rea_P.AcceptsReturn = True
		Me.txtVlr_Rea_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtVlr_Rea_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlr_Rea_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtVlr_Rea_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlr_Rea_P.Location = New System.Drawing.Point(54, 118)
		Me.txtVlr_Rea_P.MaxLength = 9
		Me.txtVlr_Rea_P.Name = "txtVlr_Rea_P"
		Me.txtVlr_Rea_P.ReadOnly = True
		Me.txtVlr_Rea_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlr_Rea_P.Size = New System.Drawing.Size(105, 22)
		Me.txtVlr_Rea_P.TabIndex = 57
		Me.txtVlr_Rea_P.TabStop = False
		Me.txtVlr_Rea_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlr_Con_F
		'
		Me.txtVlr_Con_F.AcceptsReturn = True
		Me.txtVlr_Con_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtVlr_Con_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlr_Con_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtVlr_Con_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlr_Con_F.Location = New System.Drawing.Point(163, 28)
		Me.txtVlr_Con_F.MaxLength = 9
		Me.txtVlr_Con_F.Name = "txtVlr_Con_F"
		Me.txtVlr_Con_F.ReadOnly = True
		Me.txtVlr_Con_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlr_Con_F.Size = New System.Drawing.Size(105, 22)
		Me.txtVlr_Con_F.TabIndex = 49
		Me.txtVlr_Con_F.TabStop = False
		Me.txtVlr_Con_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlr_Ban_F
		'
		Me.txtVlr_Ban_F.AcceptsReturn = True
		Me.txtVlr_Ban_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtVlr_Ban_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlr_Ban_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtVlr_Ban_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlr_Ban_F.Location = New System.Drawing.Point(163, 58)
		Me.txtVlr_Ban_F.MaxLength = 9
		Me.txtVlr_Ban_F.Name = "txtVlr_Ban_F"
		Me.txtVlr_Ban_F.ReadOnly = True
		Me.txtVlr_Ban_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlr_Ban_F.Size = New System.Drawing.Size(105, 22)
		Me.txtVlr_Ban_F.TabIndex = 52
		Me.txtVlr_Ban_F.TabStop = False
		Me.txtVlr_Ban_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlr_Dem_F
		'
		Me.txtVlr_Dem_F.AcceptsReturn = True
		Me.txtVlr_Dem_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtVlr_Dem_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlr_Dem_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtVlr_Dem_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlr_Dem_F.Location = New System.Drawing.Point(163, 88)
		Me.txtVlr_Dem_F.MaxLength = 9
		Me.txtVlr_Dem_F.Name = "txtVlr_Dem_F"
		Me.txtVlr_Dem_F.ReadOnly = True
		Me.txtVlr_Dem_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlr_Dem_F.Size = New System.Drawing.Size(105, 22)
		Me.txtVlr_Dem_F.TabIndex = 55
		Me.txtVlr_Dem_F.TabStop = False
		Me.txtVlr_Dem_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtVlr_Rea_F
		'
		Me.txtVlr_Rea_F.AcceptsReturn = True
		Me.txtVlr_Rea_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtVlr_Rea_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlr_Rea_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtVlr_Rea_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVlr_Rea_F.Location = New System.Drawing.Point(163, 118)
		Me.txtVlr_Rea_F.MaxLength = 9
		Me.txtVlr_Rea_F.Name = "txtVlr_Rea_F"
		Me.txtVlr_Rea_F.ReadOnly = True
		Me.txtVlr_Rea_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlr_Rea_F.Size = New System.Drawing.Size(105, 22)
		Me.txtVlr_Rea_F.TabIndex = 58
		Me.txtVlr_Rea_F.TabStop = False
		Me.txtVlr_Rea_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblAux_21
		'
		Me._lblAux_21.AutoSize = True
		Me._lblAux_21.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_21.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_21, CType(21, Short))
		Me._lblAux_21.Location = New System.Drawing.Point(6, 63)
		Me._lblAux_21.Name = "_lblAux_21"
		Me._lblAux_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_21.Size = New System.Drawing.Size(49, 13)
		Me._lblAux_21.TabIndex = 50
		Me._lblAux_21.Text = "Bandeira"
		'
		'_lblAux_20
		'
		Me._lblAux_20.AutoSize = True
		Me._lblAux_20.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_20.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_20.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_20, CType(20, Short))
		Me._lblAux_20.Location = New System.Drawing.Point(6, 33)
		Me._lblAux_20.Name = "_lblAux_20"
		Me._lblAux_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_20.Size = New System.Drawing.Size(51, 13)
		Me._lblAux_20.TabIndex = 47
		Me._lblAux_20.Text = "Consumo"
		'
		'_lblAux_19
		'
		Me._lblAux_19.AutoSize = True
		Me._lblAux_19.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_19.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_19.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_19, CType(19, Short))
		Me._lblAux_19.Location = New System.Drawing.Point(6, 93)
		Me._lblAux_19.Name = "_lblAux_19"
		Me._lblAux_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_19.Size = New System.Drawing.Size(52, 13)
		Me._lblAux_19.TabIndex = 53
		Me._lblAux_19.Text = "Demanda"
		'
		'_lblAux_18
		'
		Me._lblAux_18.AutoSize = True
		Me._lblAux_18.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_18, CType(18, Short))
		Me._lblAux_18.Location = New System.Drawing.Point(6, 123)
		Me._lblAux_18.Name = "_lblAux_18"
		Me._lblAux_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_18.Size = New System.Drawing.Size(44, 13)
		Me._lblAux_18.TabIndex = 56
		Me._lblAux_18.Text = "Reativo"
		'
		'_lblAux_17
		'
		Me._lblAux_17.AutoSize = True
		Me._lblAux_17.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_17, CType(17, Short))
		Me._lblAux_17.Location = New System.Drawing.Point(84, 12)
		Me._lblAux_17.Name = "_lblAux_17"
		Me._lblAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_17.Size = New System.Drawing.Size(35, 13)
		Me._lblAux_17.TabIndex = 45
		Me._lblAux_17.Text = "Ponta"
		'
		'_lblAux_16
		'
		Me._lblAux_16.AutoSize = True
		Me._lblAux_16.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
		Me._lblAux_16.Location = New System.Drawing.Point(173, 12)
		Me._lblAux_16.Name = "_lblAux_16"
		Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_16.Size = New System.Drawing.Size(75, 13)
		Me._lblAux_16.TabIndex = 46
		Me._lblAux_16.Text = "Fora de Ponta"
		'
		'_fmeAux_5
		'
		Me._fmeAux_5.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_5.Controls.Add(Me.txtNQtd_Con_P)
		Me._fmeAux_5.Controls.Add(Me.txtNQtd_Dem_P)
		Me._fmeAux_5.Controls.Add(Me.txtNQtd_Rea_P)
		Me._fmeAux_5.Controls.Add(Me.txtNQtd_Con_F)
		Me._fmeAux_5.Controls.Add(Me.txtNQtd_Dem_F)
		Me._fmeAux_5.Controls.Add(Me.txtNQtd_Rea_F)
		Me._fmeAux_5.Controls.Add(Me._lblAux_36)
		Me._fmeAux_5.Controls.Add(Me._lblAux_35)
		Me._fmeAux_5.Controls.Add(Me._lblAux_34)
		Me._fmeAux_5.Controls.Add(Me._lblAux_13)
		Me._fmeAux_5.Controls.Add(Me._lblAux_12)
		Me._fmeAux_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_5, CType(5, Short))
		Me._fmeAux_5.Location = New System.Drawing.Point(288, 103)
		Me._fmeAux_5.Name = "_fmeAux_5"
		Me._fmeAux_5.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_5.Size = New System.Drawing.Size(277, 117)
		Me._fmeAux_5.TabIndex = 59
		Me._fmeAux_5.TabStop = False
		Me._fmeAux_5.Text = "Novas Quantidades"
		'
		'txtNQtd_Con_P
		'
		Me.txtNQtd_Con_P.AcceptsReturn = True
		Me.txtNQtd_Con_P.BackColor = System.Drawing.SystemColors.Window
		Me.txtNQtd_Con_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNQtd_Con_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNQtd_Con_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNQtd_Con_P.Location = New System.Drawing.Point(54, 28)
		Me.txtNQtd_Con_P.MaxLength = 9
		Me.txtNQtd_Con_P.Name = "txtNQtd_Con_P"
		Me.txtNQtd_Con_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNQtd_Con_P.Size = New System.Drawing.Size(105, 22)
		Me.txtNQtd_Con_P.TabIndex = 63
		Me.txtNQtd_Con_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNQtd_Dem_P
		'
		Me.txtNQtd_Dem_P.AcceptsReturn = True
		Me.txtNQtd_Dem_P.BackColor = System.Drawing.SystemColors.Window
		Me.txtNQtd_Dem_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNQtd_Dem_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNQtd_Dem_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNQtd_Dem_P.Location = New System.Drawing.Point(54, 58)
		Me.txtNQtd_Dem_P.MaxLength = 9
		Me.txtNQtd_Dem_P.Name = "txtNQtd_Dem_P"
		Me.txtNQtd_Dem_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNQtd_Dem_P.Size = New System.Drawing.Size(105, 22)
		Me.txtNQtd_Dem_P.TabIndex = 66
		Me.txtNQtd_Dem_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNQtd_Rea_P
		'
		Me.txtNQtd_Rea_P.AcceptsReturn = True
		Me.txtNQtd_Rea_P.BackColor = System.Drawing.SystemColors.Window
		Me.txtNQtd_Rea_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNQtd_Rea_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNQtd_Rea_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNQtd_Rea_P.Location = New System.Drawing.Point(54, 88)
		Me.txtNQtd_Rea_P.MaxLength = 9
		Me.txtNQtd_Rea_P.Name = "txtNQtd_Rea_P"
		Me.txtNQtd_Rea_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNQtd_Rea_P.Size = New System.Drawing.Size(105, 22)
		Me.txtNQtd_Rea_P.TabIndex = 69
		Me.txtNQtd_Rea_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNQtd_Con_F
		'
		Me.txtNQtd_Con_F.AcceptsReturn = True
		Me.txtNQtd_Con_F.BackColor = System.Drawing.SystemColors.Window
		Me.txtNQtd_Con_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNQtd_Con_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNQtd_Con_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNQtd_Con_F.Location = New System.Drawing.Point(163, 28)
		Me.txtNQtd_Con_F.MaxLength = 9
		Me.txtNQtd_Con_F.Name = "txtNQtd_Con_F"
		Me.txtNQtd_Con_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNQtd_Con_F.Size = New System.Drawing.Size(105, 22)
		Me.txtNQtd_Con_F.TabIndex = 64
		Me.txtNQtd_Con_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNQtd_Dem_F
		'
		Me.txtNQtd_Dem_F.AcceptsReturn = True
		Me.txtNQtd_Dem_F.BackColor = System.Drawing.SystemColors.Window
		Me.txtNQtd_Dem_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNQtd_Dem_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNQtd_Dem_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNQtd_Dem_F.Location = New System.Drawing.Point(163, 58)
		Me.txtNQtd_Dem_F.MaxLength = 9
		Me.txtNQtd_Dem_F.Name = "txtNQtd_Dem_F"
		Me.txtNQtd_Dem_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNQtd_Dem_F.Size = New System.Drawing.Size(105, 22)
		Me.txtNQtd_Dem_F.TabIndex = 67
		Me.txtNQtd_Dem_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNQtd_Rea_F
		'
		Me.txtNQtd_Rea_F.AcceptsReturn = True
		Me.txtNQtd_Rea_F.BackColor = System.Drawing.SystemColors.Window
		Me.txtNQtd_Rea_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNQtd_Rea_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNQtd_Rea_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNQtd_Rea_F.Location = New System.Drawing.Point(163, 88)
		Me.txtNQtd_Rea_F.MaxLength = 9
		Me.txtNQtd_Rea_F.Name = "txtNQtd_Rea_F"
		Me.txtNQtd_Rea_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNQtd_Rea_F.Size = New System.Drawing.Size(105, 22)
		Me.txtNQtd_Rea_F.TabIndex = 70
		Me.txtNQtd_Rea_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblAux_36
		'
		Me._lblAux_36.AutoSize = True
		Me._lblAux_36.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_36.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_36.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_36, CType(36, Short))
		Me._lblAux_36.Location = New System.Drawing.Point(84, 12)
		Me._lblAux_36.Name = "_lblAux_36"
		Me._lblAux_36.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_36.Size = New System.Drawing.Size(35, 13)
		Me._lblAux_36.TabIndex = 60
		Me._lblAux_36.Text = "Ponta"
		'
		'_lblAux_35
		'
		Me._lblAux_35.AutoSize = True
		Me._lblAux_35.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_35.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_35.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_35, CType(35, Short))
		Me._lblAux_35.Location = New System.Drawing.Point(173, 12)
		Me._lblAux_35.Name = "_lblAux_35"
		Me._lblAux_35.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_35.Size = New System.Drawing.Size(75, 13)
		Me._lblAux_35.TabIndex = 61
		Me._lblAux_35.Text = "Fora de Ponta"
		'
		'_lblAux_34
		'
		Me._lblAux_34.AutoSize = True
		Me._lblAux_34.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_34.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_34.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_34, CType(34, Short))
		Me._lblAux_34.Location = New System.Drawing.Point(6, 33)
		Me._lblAux_34.Name = "_lblAux_34"
		Me._lblAux_34.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_34.Size = New System.Drawing.Size(51, 13)
		Me._lblAux_34.TabIndex = 62
		Me._lblAux_34.Text = "Consumo"
		'
		'_lblAux_13
		'
		Me._lblAux_13.AutoSize = True
		Me._lblAux_13.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
		Me._lblAux_13.Location = New System.Drawing.Point(6, 63)
		Me._lblAux_13.Name = "_lblAux_13"
		Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_13.Size = New System.Drawing.Size(52, 13)
		Me._lblAux_13.TabIndex = 65
		Me._lblAux_13.Text = "Demanda"
		'
		'_lblAux_12
		'
		Me._lblAux_12.AutoSize = True
		Me._lblAux_12.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
		Me._lblAux_12.Location = New System.Drawing.Point(6, 93)
		Me._lblAux_12.Name = "_lblAux_12"
		Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_12.Size = New System.Drawing.Size(44, 13)
		Me._lblAux_12.TabIndex = 68
		Me._lblAux_12.Text = "Reativo"
		'
		'_fmeAux_3
		'
		Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_3.Controls.Add(Me.txtNVlr_Rea_F)
		Me._fmeAux_3.Controls.Add(Me.txtNVlr_Dem_F)
		Me._fmeAux_3.Controls.Add(Me.txtNVlr_Ban_F)
		Me._fmeAux_3.Controls.Add(Me.txtNVlr_Con_F)
		Me._fmeAux_3.Controls.Add(Me.txtNVlr_Rea_P)
		Me._fmeAux_3.Controls.Add(Me.txtNVlr_Dem_P)
		Me._fmeAux_3.Controls.Add(Me.txtNVlr_Ban_P)
		Me._fmeAux_3.Controls.Add(Me.txtNVlr_Con_P)
		Me._fmeAux_3.Controls.Add(Me._lblAux_27)
		Me._fmeAux_3.Controls.Add(Me._lblAux_26)
		Me._fmeAux_3.Controls.Add(Me._lblAux_25)
		Me._fmeAux_3.Controls.Add(Me._lblAux_24)
		Me._fmeAux_3.Controls.Add(Me._lblAux_23)
		Me._fmeAux_3.Controls.Add(Me._lblAux_22)
		Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
		Me._fmeAux_3.Location = New System.Drawing.Point(288, 220)
		Me._fmeAux_3.Name = "_fmeAux_3"
		Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_3.Size = New System.Drawing.Size(277, 184)
		Me._fmeAux_3.TabIndex = 71
		Me._fmeAux_3.TabStop = False
		Me._fmeAux_3.Text = "Novos Valores"
		'
		'txtNVlr_Rea_F
		'
		Me.txtNVlr_Rea_F.AcceptsReturn = True
		Me.txtNVlr_Rea_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtNVlr_Rea_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNVlr_Rea_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNVlr_Rea_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNVlr_Rea_F.Location = New System.Drawing.Point(163, 118)
		Me.txtNVlr_Rea_F.MaxLength = 9
		Me.txtNVlr_Rea_F.Name = "txtNVlr_Rea_F"
		Me.txtNVlr_Rea_F.ReadOnly = True
		Me.txtNVlr_Rea_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNVlr_Rea_F.Size = New System.Drawing.Size(105, 22)
		Me.txtNVlr_Rea_F.TabIndex = 85
		Me.txtNVlr_Rea_F.TabStop = False
		Me.txtNVlr_Rea_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNVlr_Dem_F
		'
		Me.txtNVlr_Dem_F.AcceptsReturn = True
		Me.txtNVlr_Dem_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtNVlr_Dem_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNVlr_Dem_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNVlr_Dem_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNVlr_Dem_F.Location = New System.Drawing.Point(163, 88)
		Me.txtNVlr_Dem_F.MaxLength = 9
		Me.txtNVlr_Dem_F.Name = "txtNVlr_Dem_F"
		Me.txtNVlr_Dem_F.ReadOnly = True
		Me.txtNVlr_Dem_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNVlr_Dem_F.Size = New System.Drawing.Size(105, 22)
		Me.txtNVlr_Dem_F.TabIndex = 82
		Me.txtNVlr_Dem_F.TabStop = False
		Me.txtNVlr_Dem_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNVlr_Ban_F
		'
		Me.txtNVlr_Ban_F.AcceptsReturn = True
		Me.txtNVlr_Ban_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtNVlr_Ban_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNVlr_Ban_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNVlr_Ban_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNVlr_Ban_F.Location = New System.Drawing.Point(163, 58)
		Me.txtNVlr_Ban_F.MaxLength = 9
		Me.txtNVlr_Ban_F.Name = "txtNVlr_Ban_F"
		Me.txtNVlr_Ban_F.ReadOnly = True
		Me.txtNVlr_Ban_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNVlr_Ban_F.Size = New System.Drawing.Size(105, 22)
		Me.txtNVlr_Ban_F.TabIndex = 79
		Me.txtNVlr_Ban_F.TabStop = False
		Me.txtNVlr_Ban_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNVlr_Con_F
		'
		Me.txtNVlr_Con_F.AcceptsReturn = True
		Me.txtNVlr_Con_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtNVlr_Con_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNVlr_Con_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNVlr_Con_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNVlr_Con_F.Location = New System.Drawing.Point(163, 28)
		Me.txtNVlr_Con_F.MaxLength = 9
		Me.txtNVlr_Con_F.Name = "txtNVlr_Con_F"
		Me.txtNVlr_Con_F.ReadOnly = True
		Me.txtNVlr_Con_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNVlr_Con_F.Size = New System.Drawing.Size(105, 22)
		Me.txtNVlr_Con_F.TabIndex = 76
		Me.txtNVlr_Con_F.TabStop = False
		Me.txtNVlr_Con_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNVlr_Rea_P
		'
		Me.txtNVlr_Rea_P.AcceptsReturn = True
		Me.txtNVlr_Rea_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtNVlr_Rea_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNVlr_Rea_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNVlr_Rea_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNVlr_Rea_P.Location = New System.Drawing.Point(54, 118)
		Me.txtNVlr_Rea_P.MaxLength = 9
		Me.txtNVlr_Rea_P.Name = "txtNVlr_Rea_P"
		Me.txtNVlr_Rea_P.ReadOnly = True
		Me.txtNVlr_Rea_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNVlr_Rea_P.Size = New System.Drawing.Size(105, 22)
		Me.txtNVlr_Rea_P.TabIndex = 84
		Me.txtNVlr_Rea_P.TabStop = False
		Me.txtNVlr_Rea_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNVlr_Dem_P
		'
		Me.txtNVlr_Dem_P.AcceptsReturn = True
		Me.txtNVlr_Dem_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtNVlr_Dem_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNVlr_Dem_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNVlr_Dem_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNVlr_Dem_P.Location = New System.Drawing.Point(54, 88)
		Me.txtNVlr_Dem_P.MaxLength = 9
		Me.txtNVlr_Dem_P.Name = "txtNVlr_Dem_P"
		Me.txtNVlr_Dem_P.ReadOnly = True
		Me.txtNVlr_Dem_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNVlr_Dem_P.Size = New System.Drawing.Size(105, 22)
		Me.txtNVlr_Dem_P.TabIndex = 81
		Me.txtNVlr_Dem_P.TabStop = False
		Me.txtNVlr_Dem_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNVlr_Ban_P
		'
		Me.txtNVlr_Ban_P.AcceptsReturn = True
		Me.txtNVlr_Ban_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtNVlr_Ban_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNVlr_Ban_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNVlr_Ban_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNVlr_Ban_P.Location = New System.Drawing.Point(54, 58)
		Me.txtNVlr_Ban_P.MaxLength = 9
		Me.txtNVlr_Ban_P.Name = "txtNVlr_Ban_P"
		Me.txtNVlr_Ban_P.ReadOnly = True
		Me.txtNVlr_Ban_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNVlr_Ban_P.Size = New System.Drawing.Size(105, 22)
		Me.txtNVlr_Ban_P.TabIndex = 78
		Me.txtNVlr_Ban_P.TabStop = False
		Me.txtNVlr_Ban_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNVlr_Con_P
		'
		Me.txtNVlr_Con_P.AcceptsReturn = True
		Me.txtNVlr_Con_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtNVlr_Con_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNVlr_Con_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNVlr_Con_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNVlr_Con_P.Location = New System.Drawing.Point(54, 28)
		Me.txtNVlr_Con_P.MaxLength = 9
		Me.txtNVlr_Con_P.Name = "txtNVlr_Con_P"
		Me.txtNVlr_Con_P.ReadOnly = True
		Me.txtNVlr_Con_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNVlr_Con_P.Size = New System.Drawing.Size(105, 22)
		Me.txtNVlr_Con_P.TabIndex = 75
		Me.txtNVlr_Con_P.TabStop = False
		Me.txtNVlr_Con_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblAux_27
		'
		Me._lblAux_27.AutoSize = True
		Me._lblAux_27.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_27.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_27.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_27, CType(27, Short))
		Me._lblAux_27.Location = New System.Drawing.Point(173, 12)
		Me._lblAux_27.Name = "_lblAux_27"
		Me._lblAux_27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_27.Size = New System.Drawing.Size(75, 13)
		Me._lblAux_27.TabIndex = 73
		Me._lblAux_27.Text = "Fora de Ponta"
		'
		'_lblAux_26
		'
		Me._lblAux_26.AutoSize = True
		Me._lblAux_26.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_26.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_26.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_26, CType(26, Short))
		Me._lblAux_26.Location = New System.Drawing.Point(84, 12)
		Me._lblAux_26.Name = "_lblAux_26"
		Me._lblAux_26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_26.Size = New System.Drawing.Size(35, 13)
		Me._lblAux_26.TabIndex = 72
		Me._lblAux_26.Text = "Ponta"
		'
		'_lblAux_25
		'
		Me._lblAux_25.AutoSize = True
		Me._lblAux_25.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_25.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_25.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_25, CType(25, Short))
		Me._lblAux_25.Location = New System.Drawing.Point(6, 123)
		Me._lblAux_25.Name = "_lblAux_25"
		Me._lblAux_25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_25.Size = New System.Drawing.Size(44, 13)
		Me._lblAux_25.TabIndex = 83
		Me._lblAux_25.Text = "Reativo"
		'
		'_lblAux_24
		'
		Me._lblAux_24.AutoSize = True
		Me._lblAux_24.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_24.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_24, CType(24, Short))
		Me._lblAux_24.Location = New System.Drawing.Point(6, 93)
		Me._lblAux_24.Name = "_lblAux_24"
		Me._lblAux_24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_24.Size = New System.Drawing.Size(52, 13)
		Me._lblAux_24.TabIndex = 80
		Me._lblAux_24.Text = "Demanda"
		'
		'_lblAux_23
		'
		Me._lblAux_23.AutoSize = True
		Me._lblAux_23.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_23.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_23, CType(23, Short))
		Me._lblAux_23.Location = New System.Drawing.Point(6, 33)
		Me._lblAux_23.Name = "_lblAux_23"
		Me._lblAux_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_23.Size = New System.Drawing.Size(51, 13)
		Me._lblAux_23.TabIndex = 74
		Me._lblAux_23.Text = "Consumo"
		'
		'_lblAux_22
		'
		Me._lblAux_22.AutoSize = True
		Me._lblAux_22.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_22.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_22, CType(22, Short))
		Me._lblAux_22.Location = New System.Drawing.Point(6, 63)
		Me._lblAux_22.Name = "_lblAux_22"
		Me._lblAux_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_22.Size = New System.Drawing.Size(49, 13)
		Me._lblAux_22.TabIndex = 77
		Me._lblAux_22.Text = "Bandeira"
		'
		'_fmeAux_4
		'
		Me._fmeAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_4.Controls.Add(Me.txtDVlr_Con_P)
		Me._fmeAux_4.Controls.Add(Me.txtDVlr_Ban_P)
		Me._fmeAux_4.Controls.Add(Me.txtDVlr_Dem_P)
		Me._fmeAux_4.Controls.Add(Me.txtDVlr_Rea_P)
		Me._fmeAux_4.Controls.Add(Me.txtDVlr_Con_F)
		Me._fmeAux_4.Controls.Add(Me.txtDVlr_Ban_F)
		Me._fmeAux_4.Controls.Add(Me.txtDVlr_Dem_F)
		Me._fmeAux_4.Controls.Add(Me.txtDVlr_Rea_F)
		Me._fmeAux_4.Controls.Add(Me._lblAux_33)
		Me._fmeAux_4.Controls.Add(Me._lblAux_32)
		Me._fmeAux_4.Controls.Add(Me._lblAux_31)
		Me._fmeAux_4.Controls.Add(Me._lblAux_30)
		Me._fmeAux_4.Controls.Add(Me._lblAux_29)
		Me._fmeAux_4.Controls.Add(Me._lblAux_28)
		Me._fmeAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_4, CType(4, Short))
		Me._fmeAux_4.Location = New System.Drawing.Point(288, 408)
		Me._fmeAux_4.Name = "_fmeAux_4"
		Me._fmeAux_4.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_4.Size = New System.Drawing.Size(277, 146)
		Me._fmeAux_4.TabIndex = 86
		Me._fmeAux_4.TabStop = False
		Me._fmeAux_4.Text = "Diferença Cobrar/Devolver"
		'
		'txtDVlr_Con_P
		'
		Me.txtDVlr_Con_P.AcceptsReturn = True
		Me.txtDVlr_Con_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtDVlr_Con_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDVlr_Con_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDVlr_Con_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDVlr_Con_P.Location = New System.Drawing.Point(54, 28)
		Me.txtDVlr_Con_P.MaxLength = 9
		Me.txtDVlr_Con_P.Name = "txtDVlr_Con_P"
		Me.txtDVlr_Con_P.ReadOnly = True
		Me.txtDVlr_Con_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDVlr_Con_P.Size = New System.Drawing.Size(105, 22)
		Me.txtDVlr_Con_P.TabIndex = 90
		Me.txtDVlr_Con_P.TabStop = False
		Me.txtDVlr_Con_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDVlr_Ban_P
		'
		Me.txtDVlr_Ban_P.AcceptsReturn = True
		Me.txtDVlr_Ban_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtDVlr_Ban_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDVlr_Ban_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDVlr_Ban_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDVlr_Ban_P.Location = New System.Drawing.Point(54, 58)
		Me.txtDVlr_Ban_P.MaxLength = 9
		Me.txtDVlr_Ban_P.Name = "txtDVlr_Ban_P"
		Me.txtDVlr_Ban_P.ReadOnly = True
		Me.txtDVlr_Ban_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDVlr_Ban_P.Size = New System.Drawing.Size(105, 22)
		Me.txtDVlr_Ban_P.TabIndex = 93
		Me.txtDVlr_Ban_P.TabStop = False
		Me.txtDVlr_Ban_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDVlr_Dem_P
		'
		Me.txtDVlr_Dem_P.AcceptsReturn = True
		Me.txtDVlr_Dem_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtDVlr_Dem_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDVlr_Dem_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDVlr_Dem_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDVlr_Dem_P.Location = New System.Drawing.Point(54, 88)
		Me.txtDVlr_Dem_P.MaxLength = 9
		Me.txtDVlr_Dem_P.Name = "txtDVlr_Dem_P"
		Me.txtDVlr_Dem_P.ReadOnly = True
		Me.txtDVlr_Dem_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDVlr_Dem_P.Size = New System.Drawing.Size(105, 22)
		Me.txtDVlr_Dem_P.TabIndex = 96
		Me.txtDVlr_Dem_P.TabStop = False
		Me.txtDVlr_Dem_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDVlr_Rea_P
		'
		Me.txtDVlr_Rea_P.AcceptsReturn = True
		Me.txtDVlr_Rea_P.BackColor = System.Drawing.SystemColors.Control
		Me.txtDVlr_Rea_P.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDVlr_Rea_P.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDVlr_Rea_P.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDVlr_Rea_P.Location = New System.Drawing.Point(54, 118)
		Me.txtDVlr_Rea_P.MaxLength = 9
		Me.txtDVlr_Rea_P.Name = "txtDVlr_Rea_P"
		Me.txtDVlr_Rea_P.ReadOnly = True
		Me.txtDVlr_Rea_P.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDVlr_Rea_P.Size = New System.Drawing.Size(105, 22)
		Me.txtDVlr_Rea_P.TabIndex = 99
		Me.txtDVlr_Rea_P.TabStop = False
		Me.txtDVlr_Rea_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDVlr_Con_F
		'
		Me.txtDVlr_Con_F.AcceptsReturn = True
		Me.txtDVlr_Con_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtDVlr_Con_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDVlr_Con_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDVlr_Con_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDVlr_Con_F.Location = New System.Drawing.Point(163, 28)
		Me.txtDVlr_Con_F.MaxLength = 9
		Me.txtDVlr_Con_F.Name = "txtDVlr_Con_F"
		Me.txtDVlr_Con_F.ReadOnly = True
		Me.txtDVlr_Con_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDVlr_Con_F.Size = New System.Drawing.Size(105, 22)
		Me.txtDVlr_Con_F.TabIndex = 91
		Me.txtDVlr_Con_F.TabStop = False
		Me.txtDVlr_Con_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDVlr_Ban_F
		'
		Me.txtDVlr_Ban_F.AcceptsReturn = True
		Me.txtDVlr_Ban_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtDVlr_Ban_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDVlr_Ban_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDVlr_Ban_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDVlr_Ban_F.Location = New System.Drawing.Point(163, 58)
		Me.txtDVlr_Ban_F.MaxLength = 9
		Me.txtDVlr_Ban_F.Name = "txtDVlr_Ban_F"
		Me.txtDVlr_Ban_F.ReadOnly = True
		Me.txtDVlr_Ban_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDVlr_Ban_F.Size = New System.Drawing.Size(105, 22)
		Me.txtDVlr_Ban_F.TabIndex = 94
		Me.txtDVlr_Ban_F.TabStop = False
		Me.txtDVlr_Ban_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDVlr_Dem_F
		'
		Me.txtDVlr_Dem_F.AcceptsReturn = True
		Me.txtDVlr_Dem_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtDVlr_Dem_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDVlr_Dem_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDVlr_Dem_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDVlr_Dem_F.Location = New System.Drawing.Point(163, 88)
		Me.txtDVlr_Dem_F.MaxLength = 9
		Me.txtDVlr_Dem_F.Name = "txtDVlr_Dem_F"
		Me.txtDVlr_Dem_F.ReadOnly = True
		Me.txtDVlr_Dem_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDVlr_Dem_F.Size = New System.Drawing.Size(105, 22)
		Me.txtDVlr_Dem_F.TabIndex = 97
		Me.txtDVlr_Dem_F.TabStop = False
		Me.txtDVlr_Dem_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDVlr_Rea_F
		'
		Me.txtDVlr_Rea_F.AcceptsReturn = True
		Me.txtDVlr_Rea_F.BackColor = System.Drawing.SystemColors.Control
		Me.txtDVlr_Rea_F.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDVlr_Rea_F.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDVlr_Rea_F.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDVlr_Rea_F.Location = New System.Drawing.Point(163, 118)
		Me.txtDVlr_Rea_F.MaxLength = 9
		Me.txtDVlr_Rea_F.Name = "txtDVlr_Rea_F"
		Me.txtDVlr_Rea_F.ReadOnly = True
		Me.txtDVlr_Rea_F.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDVlr_Rea_F.Size = New System.Drawing.Size(105, 22)
		Me.txtDVlr_Rea_F.TabIndex = 100
		Me.txtDVlr_Rea_F.TabStop = False
		Me.txtDVlr_Rea_F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblAux_33
		'
		Me._lblAux_33.AutoSize = True
		Me._lblAux_33.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_33.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_33.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_33, CType(33, Short))
		Me._lblAux_33.Location = New System.Drawing.Point(6, 63)
		Me._lblAux_33.Name = "_lblAux_33"
		Me._lblAux_33.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_33.Size = New System.Drawing.Size(49, 13)
		Me._lblAux_33.TabIndex = 92
		Me._lblAux_33.Text = "Bandeira"
		'
		'_lblAux_32
		'
		Me._lblAux_32.AutoSize = True
		Me._lblAux_32.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_32.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_32.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_32, CType(32, Short))
		Me._lblAux_32.Location = New System.Drawing.Point(6, 33)
		Me._lblAux_32.Name = "_lblAux_32"
		Me._lblAux_32.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_32.Size = New System.Drawing.Size(51, 13)
		Me._lblAux_32.TabIndex = 89
		Me._lblAux_32.Text = "Consumo"
		'
		'_lblAux_31
		'
		Me._lblAux_31.AutoSize = True
		Me._lblAux_31.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_31.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_31.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_31, CType(31, Short))
		Me._lblAux_31.Location = New System.Drawing.Point(6, 93)
		Me._lblAux_31.Name = "_lblAux_31"
		Me._lblAux_31.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_31.Size = New System.Drawing.Size(52, 13)
		Me._lblAux_31.TabIndex = 95
		Me._lblAux_31.Text = "Demanda"
		'
		'_lblAux_30
		'
		Me._lblAux_30.AutoSize = True
		Me._lblAux_30.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_30.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_30.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_30, CType(30, Short))
		Me._lblAux_30.Location = New System.Drawing.Point(6, 123)
		Me._lblAux_30.Name = "_lblAux_30"
		Me._lblAux_30.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_30.Size = New System.Drawing.Size(44, 13)
		Me._lblAux_30.TabIndex = 98
		Me._lblAux_30.Text = "Reativo"
		'
		'_lblAux_29
		'
		Me._lblAux_29.AutoSize = True
		Me._lblAux_29.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_29.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_29.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_29, CType(29, Short))
		Me._lblAux_29.Location = New System.Drawing.Point(84, 12)
		Me._lblAux_29.Name = "_lblAux_29"
		Me._lblAux_29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_29.Size = New System.Drawing.Size(35, 13)
		Me._lblAux_29.TabIndex = 87
		Me._lblAux_29.Text = "Ponta"
		'
		'_lblAux_28
		'
		Me._lblAux_28.AutoSize = True
		Me._lblAux_28.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_28.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_28.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_28, CType(28, Short))
		Me._lblAux_28.Location = New System.Drawing.Point(173, 12)
		Me._lblAux_28.Name = "_lblAux_28"
		Me._lblAux_28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_28.Size = New System.Drawing.Size(75, 13)
		Me._lblAux_28.TabIndex = 88
		Me._lblAux_28.Text = "Fora de Ponta"
		'
		'_lblAux_39
		'
		Me._lblAux_39.AutoSize = True
		Me._lblAux_39.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_39.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_39.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_39, CType(39, Short))
		Me._lblAux_39.Location = New System.Drawing.Point(652, 14)
		Me._lblAux_39.Name = "_lblAux_39"
		Me._lblAux_39.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_39.Size = New System.Drawing.Size(42, 13)
		Me._lblAux_39.TabIndex = 8
		Me._lblAux_39.Text = "Gr.Tar."
		'
		'_lblAux_38
		'
		Me._lblAux_38.AutoSize = True
		Me._lblAux_38.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_38.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_38.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_38, CType(38, Short))
		Me._lblAux_38.Location = New System.Drawing.Point(290, 63)
		Me._lblAux_38.Name = "_lblAux_38"
		Me._lblAux_38.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_38.Size = New System.Drawing.Size(111, 13)
		Me._lblAux_38.TabIndex = 15
		Me._lblAux_38.Text = "A faturar no Mês/Ano"
		'
		'_lblAux_37
		'
		Me._lblAux_37.AutoSize = True
		Me._lblAux_37.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_37.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_37.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_37, CType(37, Short))
		Me._lblAux_37.Location = New System.Drawing.Point(283, 14)
		Me._lblAux_37.Name = "_lblAux_37"
		Me._lblAux_37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_37.Size = New System.Drawing.Size(34, 13)
		Me._lblAux_37.TabIndex = 6
		Me._lblAux_37.Text = "Nome"
		'
		'_lblAux_0
		'
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(100, 63)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(72, 13)
		Me._lblAux_0.TabIndex = 12
		Me._lblAux_0.Text = "Mês/Ano Fat."
		'
		'_lblAux_4
		'
		Me._lblAux_4.AutoSize = True
		Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
		Me._lblAux_4.Location = New System.Drawing.Point(7, 63)
		Me._lblAux_4.Name = "_lblAux_4"
		Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_4.Size = New System.Drawing.Size(68, 13)
		Me._lblAux_4.TabIndex = 10
		Me._lblAux_4.Text = "Número N.F."
		'
		'_lblAux_3
		'
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(151, 14)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(68, 13)
		Me._lblAux_3.TabIndex = 2
		Me._lblAux_3.Text = "Identificador"
		'
		'frmCadCobDevGrupoA
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(886, 562)
		Me.ControlBox = False
		Me.Controls.Add(Me._fmeAux_6)
		Me.Controls.Add(Me.txtTa)
		Me.Controls.Add(Me.txtMesAnoFat)
		Me.Controls.Add(Me.cmdLocalizaFatura)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdSalvar)
		Me.Controls.Add(Me.txtNome)
		Me.Controls.Add(Me.txtMesAno)
		Me.Controls.Add(Me.txtNumNf)
		Me.Controls.Add(Me.txtZona)
		Me.Controls.Add(Me.txtLivro)
		Me.Controls.Add(Me.txtConta)
		Me.Controls.Add(Me._fmeAux_1)
		Me.Controls.Add(Me._fmeAux_0)
		Me.Controls.Add(Me._fmeAux_2)
		Me.Controls.Add(Me._fmeAux_5)
		Me.Controls.Add(Me._fmeAux_3)
		Me.Controls.Add(Me._fmeAux_4)
		Me.Controls.Add(Me._lblAux_39)
		Me.Controls.Add(Me._lblAux_38)
		Me.Controls.Add(Me._lblAux_37)
		Me.Controls.Add(Me._lblAux_0)
		Me.Controls.Add(Me._lblAux_4)
		Me.Controls.Add(Me._lblAux_3)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(902, 601)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(902, 601)
		Me.Name = "frmCadCobDevGrupoA"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Cobrança Devolução Grupo A"
		Me._fmeAux_6.ResumeLayout(False)
		Me._fmeAux_6.PerformLayout()
		Me._fmeAux_1.ResumeLayout(False)
		Me._fmeAux_1.PerformLayout()
		Me._fmeAux_0.ResumeLayout(False)
		Me._fmeAux_0.PerformLayout()
		Me._fmeAux_2.ResumeLayout(False)
		Me._fmeAux_2.PerformLayout()
		Me._fmeAux_5.ResumeLayout(False)
		Me._fmeAux_5.PerformLayout()
		Me._fmeAux_3.ResumeLayout(False)
		Me._fmeAux_3.PerformLayout()
		Me._fmeAux_4.ResumeLayout(False)
		Me._fmeAux_4.PerformLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
