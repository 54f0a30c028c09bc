Partial Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

    'OBSERVAÇĂO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Năo o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFatGrupoA))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._fmeAux_11 = New System.Windows.Forms.GroupBox()
        Me.txtFmKwhP = New System.Windows.Forms.TextBox()
        Me.txtFmKwP = New System.Windows.Forms.TextBox()
        Me.txtFmKwhFP = New System.Windows.Forms.TextBox()
        Me.txtFmKwFP = New System.Windows.Forms.TextBox()
        Me.txtFmKvarhP = New System.Windows.Forms.TextBox()
        Me.txtFmKvarhFP = New System.Windows.Forms.TextBox()
        Me.txtPerdas = New System.Windows.Forms.TextBox()
        Me._lblAux_23 = New System.Windows.Forms.Label()
        Me._lblAux_40 = New System.Windows.Forms.Label()
        Me._lblAux_41 = New System.Windows.Forms.Label()
        Me._lblAux_42 = New System.Windows.Forms.Label()
        Me._lblAux_43 = New System.Windows.Forms.Label()
        Me._lblAux_44 = New System.Windows.Forms.Label()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me.txtDt_Prox_Leit = New System.Windows.Forms.TextBox()
        Me.txtDt_Apresenta = New System.Windows.Forms.TextBox()
        Me.txtDt_Vencto = New System.Windows.Forms.TextBox()
        Me.txtDt_Leit_Anterior = New System.Windows.Forms.TextBox()
        Me.txtDt_Leit_Atual = New System.Windows.Forms.TextBox()
        Me.txtDt_Faturamento = New System.Windows.Forms.TextBox()
        Me._lblAux_7 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me._lblAux_6 = New System.Windows.Forms.Label()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me.cmdPercLivres = New System.Windows.Forms.Button()
        Me.cmdPrecoMedio = New System.Windows.Forms.Button()
        Me.cmdCobDev = New System.Windows.Forms.Button()
        Me.cmdImpFaturas = New System.Windows.Forms.Button()
        Me._fmeAux_7 = New System.Windows.Forms.GroupBox()
        Me.grid_fatura = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.lblTotalLiq = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me._lblAux_39 = New System.Windows.Forms.Label()
        Me._lblAux_38 = New System.Windows.Forms.Label()
        Me._fmeAux_2 = New System.Windows.Forms.GroupBox()
        Me.sstLeituras = New System.Windows.Forms.TabControl()
        Me._sstLeituras_TabPage0 = New System.Windows.Forms.TabPage()
        Me._fmeAux_3 = New System.Windows.Forms.GroupBox()
        Me.txtLeit_Kvarh = New System.Windows.Forms.TextBox()
        Me.txtLeit_Demanda = New System.Windows.Forms.TextBox()
        Me.txtLeit_Consumo = New System.Windows.Forms.TextBox()
        Me._lblAux_9 = New System.Windows.Forms.Label()
        Me._lblAux_8 = New System.Windows.Forms.Label()
        Me._lblAux_10 = New System.Windows.Forms.Label()
        Me._sstLeituras_TabPage1 = New System.Windows.Forms.TabPage()
        Me._fmeAux_4 = New System.Windows.Forms.GroupBox()
        Me.txt_Auto_Deficit_Dem_HI = New System.Windows.Forms.TextBox()
        Me.txt_Auto_Deficit_Dem = New System.Windows.Forms.TextBox()
        Me.txt_Auto_Dem_Supl = New System.Windows.Forms.TextBox()
        Me.txt_Auto_Consumo = New System.Windows.Forms.TextBox()
        Me._lblAux_14 = New System.Windows.Forms.Label()
        Me._lblAux_13 = New System.Windows.Forms.Label()
        Me._lblAux_12 = New System.Windows.Forms.Label()
        Me._lblAux_11 = New System.Windows.Forms.Label()
        Me._sstLeituras_TabPage2 = New System.Windows.Forms.TabPage()
        Me._fmeAux_5 = New System.Windows.Forms.GroupBox()
        Me.txtReverso_Residuo_p = New System.Windows.Forms.TextBox()
        Me.txtReverso_Residuo_fp = New System.Windows.Forms.TextBox()
        Me.txtReverso_fp = New System.Windows.Forms.TextBox()
        Me.txtReverso_p = New System.Windows.Forms.TextBox()
        Me.txtDemContr_p = New System.Windows.Forms.TextBox()
        Me.txtDemContr_fp = New System.Windows.Forms.TextBox()
        Me.txtKvarh_P = New System.Windows.Forms.TextBox()
        Me.txtKvarh_FP = New System.Windows.Forms.TextBox()
        Me.txtDem_Exc_Ponta = New System.Windows.Forms.TextBox()
        Me.txtDem_Exc_FP = New System.Windows.Forms.TextBox()
        Me.txtAjusteDemandaP = New System.Windows.Forms.TextBox()
        Me.txtAjusteDemandaFP = New System.Windows.Forms.TextBox()
        Me.txtDemanda_FP = New System.Windows.Forms.TextBox()
        Me.txtDemanda_p = New System.Windows.Forms.TextBox()
        Me.txtConsumo_FP = New System.Windows.Forms.TextBox()
        Me.txtConsumo_p = New System.Windows.Forms.TextBox()
        Me.txtParCatMWhMedio = New System.Windows.Forms.TextBox()
        Me.txtParCatHoras = New System.Windows.Forms.TextBox()
        Me._lblAux_47 = New System.Windows.Forms.Label()
        Me._lblAux_46 = New System.Windows.Forms.Label()
        Me._lblAux_45 = New System.Windows.Forms.Label()
        Me._lblAux_26 = New System.Windows.Forms.Label()
        Me._lblAux_25 = New System.Windows.Forms.Label()
        Me._lblAux_21 = New System.Windows.Forms.Label()
        Me._lblAux_19 = New System.Windows.Forms.Label()
        Me._lblAux_20 = New System.Windows.Forms.Label()
        Me._lblAux_18 = New System.Windows.Forms.Label()
        Me._lblAux_16 = New System.Windows.Forms.Label()
        Me._lblAux_15 = New System.Windows.Forms.Label()
        Me._lblAux_17 = New System.Windows.Forms.Label()
        Me._lblAux_24 = New System.Windows.Forms.Label()
        Me._sstLeituras_TabPage3 = New System.Windows.Forms.TabPage()
        Me._fmeAux_6 = New System.Windows.Forms.GroupBox()
        Me.txtCCEEIcmsIntermediario = New System.Windows.Forms.TextBox()
        Me.txtCCEEBaseIntermediaria = New System.Windows.Forms.TextBox()
        Me.txtCCEEEnergiaComprada = New System.Windows.Forms.TextBox()
        Me.txtCCEEBasePisCof = New System.Windows.Forms.TextBox()
        Me.txtCCEEValorPis = New System.Windows.Forms.TextBox()
        Me.txtCCEEValorIcms = New System.Windows.Forms.TextBox()
        Me.txtCCEEBaseIcms = New System.Windows.Forms.TextBox()
        Me.txtCCEEConsumoTotal = New System.Windows.Forms.TextBox()
        Me.cmdCCEEEnergiaComprada = New System.Windows.Forms.Button()
        Me.cmdCCEEBuscaDados = New System.Windows.Forms.Button()
        Me.txtCCEEPrecoMedio = New System.Windows.Forms.TextBox()
        Me.txtCCEEValorCofins = New System.Windows.Forms.TextBox()
        Me.txtCCEEAliquotaIcms = New System.Windows.Forms.TextBox()
        Me.txtCCEEAliquotaPis = New System.Windows.Forms.TextBox()
        Me.txtCCEEAliquotaCofins = New System.Windows.Forms.TextBox()
        Me.dtpMesAnoConsumo = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_32 = New System.Windows.Forms.Label()
        Me._lblAux_31 = New System.Windows.Forms.Label()
        Me._lblAux_29 = New System.Windows.Forms.Label()
        Me._lblAux_28 = New System.Windows.Forms.Label()
        Me._lblAux_34 = New System.Windows.Forms.Label()
        Me._lblAux_27 = New System.Windows.Forms.Label()
        Me._lblAux_35 = New System.Windows.Forms.Label()
        Me._lblAux_36 = New System.Windows.Forms.Label()
        Me._lblAux_37 = New System.Windows.Forms.Label()
        Me._lblAux_33 = New System.Windows.Forms.Label()
        Me._lblAux_30 = New System.Windows.Forms.Label()
        Me.cmdCalcular = New System.Windows.Forms.Button()
        Me.cmdGravarFatura = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdGravaLeitura = New System.Windows.Forms.Button()
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtTA = New System.Windows.Forms.TextBox()
        Me.txt_Descricao_Classe_Consumo = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtMesAno = New System.Windows.Forms.TextBox()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._fmeAux_8 = New System.Windows.Forms.GroupBox()
        Me._fmeAux_10 = New System.Windows.Forms.GroupBox()
        Me.optTarifa = New System.Windows.Forms.RadioButton()
        Me.optZLC = New System.Windows.Forms.RadioButton()
        Me.optNome = New System.Windows.Forms.RadioButton()
        Me._fmeAux_9 = New System.Windows.Forms.GroupBox()
        Me.opbLigados = New System.Windows.Forms.RadioButton()
        Me.opbDesligados = New System.Windows.Forms.RadioButton()
        Me.opbTodos = New System.Windows.Forms.RadioButton()
        Me.txt_Msg_Periodo_Teste = New System.Windows.Forms.TextBox()
        Me.txtDemContr_Anterior_fp = New System.Windows.Forms.TextBox()
        Me.txtDemContr_Anterior_p = New System.Windows.Forms.TextBox()
        Me.txt_Periodo_Teste = New System.Windows.Forms.TextBox()
        Me.mhgDados = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.txtBaseTributacao = New System.Windows.Forms.TextBox()
        Me._lblAux_50 = New System.Windows.Forms.Label()
        Me._lblAux_49 = New System.Windows.Forms.Label()
        Me._lblAux_48 = New System.Windows.Forms.Label()
        Me._lblAux_22 = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me._fmeAux_11.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        Me._fmeAux_7.SuspendLayout()
        CType(Me.grid_fatura, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fmeAux_2.SuspendLayout()
        Me.sstLeituras.SuspendLayout()
        Me._sstLeituras_TabPage0.SuspendLayout()
        Me._fmeAux_3.SuspendLayout()
        Me._sstLeituras_TabPage1.SuspendLayout()
        Me._fmeAux_4.SuspendLayout()
        Me._sstLeituras_TabPage2.SuspendLayout()
        Me._fmeAux_5.SuspendLayout()
        Me._sstLeituras_TabPage3.SuspendLayout()
        Me._fmeAux_6.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_8.SuspendLayout()
        Me._fmeAux_10.SuspendLayout()
        Me._fmeAux_9.SuspendLayout()
        CType(Me.mhgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_fmeAux_11
        '
        Me._fmeAux_11.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_11.Controls.Add(Me.txtFmKwhP)
        Me._fmeAux_11.Controls.Add(Me.txtFmKwP)
        Me._fmeAux_11.Controls.Add(Me.txtFmKwhFP)
        Me._fmeAux_11.Controls.Add(Me.txtFmKwFP)
        Me._fmeAux_11.Controls.Add(Me.txtFmKvarhP)
        Me._fmeAux_11.Controls.Add(Me.txtFmKvarhFP)
        Me._fmeAux_11.Controls.Add(Me.txtPerdas)
        Me._fmeAux_11.Controls.Add(Me._lblAux_23)
        Me._fmeAux_11.Controls.Add(Me._lblAux_40)
        Me._fmeAux_11.Controls.Add(Me._lblAux_41)
        Me._fmeAux_11.Controls.Add(Me._lblAux_42)
        Me._fmeAux_11.Controls.Add(Me._lblAux_43)
        Me._fmeAux_11.Controls.Add(Me._lblAux_44)
        Me._fmeAux_11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_11, CType(11, Short))
        Me._fmeAux_11.Location = New System.Drawing.Point(505, 121)
        Me._fmeAux_11.Name = "_fmeAux_11"
        Me._fmeAux_11.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_11.Size = New System.Drawing.Size(456, 63)
        Me._fmeAux_11.TabIndex = 2
        Me._fmeAux_11.TabStop = False
        Me._fmeAux_11.Text = "F.M."
        '
        'txtFmKwhP
        '
        Me.txtFmKwhP.AcceptsReturn = True
        Me.txtFmKwhP.BackColor = System.Drawing.SystemColors.Control
        Me.txtFmKwhP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFmKwhP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFmKwhP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFmKwhP.Location = New System.Drawing.Point(70, 16)
        Me.txtFmKwhP.MaxLength = 0
        Me.txtFmKwhP.Name = "txtFmKwhP"
        Me.txtFmKwhP.ReadOnly = True
        Me.txtFmKwhP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFmKwhP.Size = New System.Drawing.Size(88, 24)
        Me.txtFmKwhP.TabIndex = 4
        Me.txtFmKwhP.TabStop = False
        Me.txtFmKwhP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFmKwP
        '
        Me.txtFmKwP.AcceptsReturn = True
        Me.txtFmKwP.BackColor = System.Drawing.SystemColors.Control
        Me.txtFmKwP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFmKwP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFmKwP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFmKwP.Location = New System.Drawing.Point(166, 16)
        Me.txtFmKwP.MaxLength = 0
        Me.txtFmKwP.Name = "txtFmKwP"
        Me.txtFmKwP.ReadOnly = True
        Me.txtFmKwP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFmKwP.Size = New System.Drawing.Size(88, 24)
        Me.txtFmKwP.TabIndex = 5
        Me.txtFmKwP.TabStop = False
        Me.txtFmKwP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFmKwhFP
        '
        Me.txtFmKwhFP.AcceptsReturn = True
        Me.txtFmKwhFP.BackColor = System.Drawing.SystemColors.Control
        Me.txtFmKwhFP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFmKwhFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFmKwhFP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFmKwhFP.Location = New System.Drawing.Point(70, 38)
        Me.txtFmKwhFP.MaxLength = 0
        Me.txtFmKwhFP.Name = "txtFmKwhFP"
        Me.txtFmKwhFP.ReadOnly = True
        Me.txtFmKwhFP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFmKwhFP.Size = New System.Drawing.Size(88, 24)
        Me.txtFmKwhFP.TabIndex = 8
        Me.txtFmKwhFP.TabStop = False
        Me.txtFmKwhFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFmKwFP
        '
        Me.txtFmKwFP.AcceptsReturn = True
        Me.txtFmKwFP.BackColor = System.Drawing.SystemColors.Control
        Me.txtFmKwFP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFmKwFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFmKwFP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFmKwFP.Location = New System.Drawing.Point(166, 38)
        Me.txtFmKwFP.MaxLength = 0
        Me.txtFmKwFP.Name = "txtFmKwFP"
        Me.txtFmKwFP.ReadOnly = True
        Me.txtFmKwFP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFmKwFP.Size = New System.Drawing.Size(88, 24)
        Me.txtFmKwFP.TabIndex = 9
        Me.txtFmKwFP.TabStop = False
        Me.txtFmKwFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFmKvarhP
        '
        Me.txtFmKvarhP.AcceptsReturn = True
        Me.txtFmKvarhP.BackColor = System.Drawing.SystemColors.Control
        Me.txtFmKvarhP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFmKvarhP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFmKvarhP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFmKvarhP.Location = New System.Drawing.Point(262, 16)
        Me.txtFmKvarhP.MaxLength = 0
        Me.txtFmKvarhP.Name = "txtFmKvarhP"
        Me.txtFmKvarhP.ReadOnly = True
        Me.txtFmKvarhP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFmKvarhP.Size = New System.Drawing.Size(88, 24)
        Me.txtFmKvarhP.TabIndex = 6
        Me.txtFmKvarhP.TabStop = False
        Me.txtFmKvarhP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFmKvarhFP
        '
        Me.txtFmKvarhFP.AcceptsReturn = True
        Me.txtFmKvarhFP.BackColor = System.Drawing.SystemColors.Control
        Me.txtFmKvarhFP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFmKvarhFP.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFmKvarhFP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFmKvarhFP.Location = New System.Drawing.Point(262, 38)
        Me.txtFmKvarhFP.MaxLength = 0
        Me.txtFmKvarhFP.Name = "txtFmKvarhFP"
        Me.txtFmKvarhFP.ReadOnly = True
        Me.txtFmKvarhFP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFmKvarhFP.Size = New System.Drawing.Size(88, 24)
        Me.txtFmKvarhFP.TabIndex = 10
        Me.txtFmKvarhFP.TabStop = False
        Me.txtFmKvarhFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPerdas
        '
        Me.txtPerdas.AcceptsReturn = True
        Me.txtPerdas.BackColor = System.Drawing.SystemColors.Control
        Me.txtPerdas.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPerdas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerdas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPerdas.Location = New System.Drawing.Point(364, 38)
        Me.txtPerdas.MaxLength = 0
        Me.txtPerdas.Name = "txtPerdas"
        Me.txtPerdas.ReadOnly = True
        Me.txtPerdas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPerdas.Size = New System.Drawing.Size(70, 24)
        Me.txtPerdas.TabIndex = 12
        Me.txtPerdas.TabStop = False
        Me.txtPerdas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_23
        '
        Me._lblAux_23.AutoSize = True
        Me._lblAux_23.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_23, CType(23, Short))
        Me._lblAux_23.Location = New System.Drawing.Point(104, 1)
        Me._lblAux_23.Name = "_lblAux_23"
        Me._lblAux_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_23.Size = New System.Drawing.Size(37, 17)
        Me._lblAux_23.TabIndex = 0
        Me._lblAux_23.Text = "kWh"
        '
        '_lblAux_40
        '
        Me._lblAux_40.AutoSize = True
        Me._lblAux_40.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_40.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_40.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_40, CType(40, Short))
        Me._lblAux_40.Location = New System.Drawing.Point(203, 1)
        Me._lblAux_40.Name = "_lblAux_40"
        Me._lblAux_40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_40.Size = New System.Drawing.Size(29, 17)
        Me._lblAux_40.TabIndex = 1
        Me._lblAux_40.Text = "kW"
        '
        '_lblAux_41
        '
        Me._lblAux_41.AutoSize = True
        Me._lblAux_41.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_41.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_41.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_41, CType(41, Short))
        Me._lblAux_41.Location = New System.Drawing.Point(292, 1)
        Me._lblAux_41.Name = "_lblAux_41"
        Me._lblAux_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_41.Size = New System.Drawing.Size(45, 17)
        Me._lblAux_41.TabIndex = 2
        Me._lblAux_41.Text = "KVArh"
        '
        '_lblAux_42
        '
        Me._lblAux_42.AutoSize = True
        Me._lblAux_42.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_42.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_42.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_42, CType(42, Short))
        Me._lblAux_42.Location = New System.Drawing.Point(8, 20)
        Me._lblAux_42.Name = "_lblAux_42"
        Me._lblAux_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_42.Size = New System.Drawing.Size(63, 17)
        Me._lblAux_42.TabIndex = 3
        Me._lblAux_42.Text = "na Ponta"
        '
        '_lblAux_43
        '
        Me._lblAux_43.AutoSize = True
        Me._lblAux_43.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_43.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_43.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_43, CType(43, Short))
        Me._lblAux_43.Location = New System.Drawing.Point(7, 42)
        Me._lblAux_43.Name = "_lblAux_43"
        Me._lblAux_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_43.Size = New System.Drawing.Size(75, 17)
        Me._lblAux_43.TabIndex = 7
        Me._lblAux_43.Text = "Fora Ponta"
        '
        '_lblAux_44
        '
        Me._lblAux_44.AutoSize = True
        Me._lblAux_44.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_44.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_44.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_44, CType(44, Short))
        Me._lblAux_44.Location = New System.Drawing.Point(380, 20)
        Me._lblAux_44.Name = "_lblAux_44"
        Me._lblAux_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_44.Size = New System.Drawing.Size(49, 17)
        Me._lblAux_44.TabIndex = 11
        Me._lblAux_44.Text = "Perdas"
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.txtDt_Prox_Leit)
        Me._fmeAux_1.Controls.Add(Me.txtDt_Apresenta)
        Me._fmeAux_1.Controls.Add(Me.txtDt_Vencto)
        Me._fmeAux_1.Controls.Add(Me.txtDt_Leit_Anterior)
        Me._fmeAux_1.Controls.Add(Me.txtDt_Leit_Atual)
        Me._fmeAux_1.Controls.Add(Me.txtDt_Faturamento)
        Me._fmeAux_1.Controls.Add(Me._lblAux_7)
        Me._fmeAux_1.Controls.Add(Me._lblAux_3)
        Me._fmeAux_1.Controls.Add(Me._lblAux_6)
        Me._fmeAux_1.Controls.Add(Me._lblAux_5)
        Me._fmeAux_1.Controls.Add(Me._lblAux_4)
        Me._fmeAux_1.Controls.Add(Me._lblAux_2)
        Me._fmeAux_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(2, 121)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(503, 63)
        Me._fmeAux_1.TabIndex = 1
        Me._fmeAux_1.TabStop = False
        Me._fmeAux_1.Text = "Datas"
        '
        'txtDt_Prox_Leit
        '
        Me.txtDt_Prox_Leit.AcceptsReturn = True
        Me.txtDt_Prox_Leit.BackColor = System.Drawing.SystemColors.Window
        Me.txtDt_Prox_Leit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDt_Prox_Leit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDt_Prox_Leit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDt_Prox_Leit.Location = New System.Drawing.Point(423, 36)
        Me.txtDt_Prox_Leit.MaxLength = 0
        Me.txtDt_Prox_Leit.Name = "txtDt_Prox_Leit"
        Me.txtDt_Prox_Leit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDt_Prox_Leit.Size = New System.Drawing.Size(76, 24)
        Me.txtDt_Prox_Leit.TabIndex = 11
        Me.txtDt_Prox_Leit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDt_Apresenta
        '
        Me.txtDt_Apresenta.AcceptsReturn = True
        Me.txtDt_Apresenta.BackColor = System.Drawing.SystemColors.Window
        Me.txtDt_Apresenta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDt_Apresenta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDt_Apresenta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDt_Apresenta.Location = New System.Drawing.Point(80, 36)
        Me.txtDt_Apresenta.MaxLength = 0
        Me.txtDt_Apresenta.Name = "txtDt_Apresenta"
        Me.txtDt_Apresenta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDt_Apresenta.Size = New System.Drawing.Size(76, 24)
        Me.txtDt_Apresenta.TabIndex = 3
        Me.txtDt_Apresenta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDt_Vencto
        '
        Me.txtDt_Vencto.AcceptsReturn = True
        Me.txtDt_Vencto.BackColor = System.Drawing.SystemColors.Window
        Me.txtDt_Vencto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDt_Vencto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDt_Vencto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDt_Vencto.Location = New System.Drawing.Point(423, 13)
        Me.txtDt_Vencto.MaxLength = 10
        Me.txtDt_Vencto.Name = "txtDt_Vencto"
        Me.txtDt_Vencto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDt_Vencto.Size = New System.Drawing.Size(76, 24)
        Me.txtDt_Vencto.TabIndex = 9
        Me.txtDt_Vencto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDt_Leit_Anterior
        '
        Me.txtDt_Leit_Anterior.AcceptsReturn = True
        Me.txtDt_Leit_Anterior.BackColor = System.Drawing.SystemColors.Window
        Me.txtDt_Leit_Anterior.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDt_Leit_Anterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDt_Leit_Anterior.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDt_Leit_Anterior.Location = New System.Drawing.Point(252, 36)
        Me.txtDt_Leit_Anterior.MaxLength = 10
        Me.txtDt_Leit_Anterior.Name = "txtDt_Leit_Anterior"
        Me.txtDt_Leit_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDt_Leit_Anterior.Size = New System.Drawing.Size(76, 24)
        Me.txtDt_Leit_Anterior.TabIndex = 7
        Me.txtDt_Leit_Anterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDt_Leit_Atual
        '
        Me.txtDt_Leit_Atual.AcceptsReturn = True
        Me.txtDt_Leit_Atual.BackColor = System.Drawing.SystemColors.Window
        Me.txtDt_Leit_Atual.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDt_Leit_Atual.Enabled = False
        Me.txtDt_Leit_Atual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDt_Leit_Atual.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDt_Leit_Atual.Location = New System.Drawing.Point(252, 13)
        Me.txtDt_Leit_Atual.MaxLength = 10
        Me.txtDt_Leit_Atual.Name = "txtDt_Leit_Atual"
        Me.txtDt_Leit_Atual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDt_Leit_Atual.Size = New System.Drawing.Size(76, 24)
        Me.txtDt_Leit_Atual.TabIndex = 5
        Me.txtDt_Leit_Atual.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDt_Faturamento
        '
        Me.txtDt_Faturamento.AcceptsReturn = True
        Me.txtDt_Faturamento.BackColor = System.Drawing.SystemColors.Window
        Me.txtDt_Faturamento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDt_Faturamento.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDt_Faturamento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDt_Faturamento.Location = New System.Drawing.Point(80, 13)
        Me.txtDt_Faturamento.MaxLength = 10
        Me.txtDt_Faturamento.Name = "txtDt_Faturamento"
        Me.txtDt_Faturamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDt_Faturamento.Size = New System.Drawing.Size(76, 24)
        Me.txtDt_Faturamento.TabIndex = 1
        Me.txtDt_Faturamento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_7
        '
        Me._lblAux_7.AutoSize = True
        Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
        Me._lblAux_7.Location = New System.Drawing.Point(345, 40)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(108, 17)
        Me._lblAux_7.TabIndex = 10
        Me._lblAux_7.Text = "Próxima Leitura:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(8, 40)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(96, 17)
        Me._lblAux_3.TabIndex = 2
        Me._lblAux_3.Text = "Apresentação:"
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(345, 16)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(85, 17)
        Me._lblAux_6.TabIndex = 8
        Me._lblAux_6.Text = "Vencimento:"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(171, 40)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(106, 17)
        Me._lblAux_5.TabIndex = 6
        Me._lblAux_5.Text = "Leitura Anterior:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(171, 16)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(88, 17)
        Me._lblAux_4.TabIndex = 4
        Me._lblAux_4.Text = "Leitura Atual:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(8, 16)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(92, 17)
        Me._lblAux_2.TabIndex = 0
        Me._lblAux_2.Text = "Faturamento:"
        '
        'cmdPercLivres
        '
        Me.cmdPercLivres.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPercLivres.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPercLivres.Enabled = False
        Me.cmdPercLivres.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPercLivres.Location = New System.Drawing.Point(386, 1)
        Me.cmdPercLivres.Name = "cmdPercLivres"
        Me.cmdPercLivres.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPercLivres.Size = New System.Drawing.Size(73, 53)
        Me.cmdPercLivres.TabIndex = 12
        Me.cmdPercLivres.TabStop = False
        Me.cmdPercLivres.Text = "% L&ivres"
        Me.cmdPercLivres.UseVisualStyleBackColor = True
        '
        'cmdPrecoMedio
        '
        Me.cmdPrecoMedio.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrecoMedio.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrecoMedio.Enabled = False
        Me.cmdPrecoMedio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrecoMedio.Location = New System.Drawing.Point(459, 1)
        Me.cmdPrecoMedio.Name = "cmdPrecoMedio"
        Me.cmdPrecoMedio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrecoMedio.Size = New System.Drawing.Size(73, 53)
        Me.cmdPrecoMedio.TabIndex = 13
        Me.cmdPrecoMedio.TabStop = False
        Me.cmdPrecoMedio.Text = "&Preço Médio"
        Me.cmdPrecoMedio.UseVisualStyleBackColor = True
        '
        'cmdCobDev
        '
        Me.cmdCobDev.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCobDev.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCobDev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCobDev.Location = New System.Drawing.Point(541, 1)
        Me.cmdCobDev.Name = "cmdCobDev"
        Me.cmdCobDev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCobDev.Size = New System.Drawing.Size(73, 53)
        Me.cmdCobDev.TabIndex = 14
        Me.cmdCobDev.TabStop = False
        Me.cmdCobDev.Text = "C&ob.Dev."
        Me.cmdCobDev.UseVisualStyleBackColor = True
        '
        'cmdImpFaturas
        '
        Me.cmdImpFaturas.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImpFaturas.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImpFaturas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImpFaturas.Location = New System.Drawing.Point(4, 1)
        Me.cmdImpFaturas.Name = "cmdImpFaturas"
        Me.cmdImpFaturas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImpFaturas.Size = New System.Drawing.Size(73, 53)
        Me.cmdImpFaturas.TabIndex = 7
        Me.cmdImpFaturas.Text = "Fa&turas"
        Me.cmdImpFaturas.UseVisualStyleBackColor = True
        '
        '_fmeAux_7
        '
        Me._fmeAux_7.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_7.Controls.Add(Me.grid_fatura)
        Me._fmeAux_7.Controls.Add(Me.lblTotalLiq)
        Me._fmeAux_7.Controls.Add(Me.lblTotal)
        Me._fmeAux_7.Controls.Add(Me._lblAux_39)
        Me._fmeAux_7.Controls.Add(Me._lblAux_38)
        Me._fmeAux_7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_7, CType(7, Short))
        Me._fmeAux_7.Location = New System.Drawing.Point(318, 183)
        Me._fmeAux_7.Name = "_fmeAux_7"
        Me._fmeAux_7.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_7.Size = New System.Drawing.Size(643, 280)
        Me._fmeAux_7.TabIndex = 4
        Me._fmeAux_7.TabStop = False
        Me._fmeAux_7.Text = "Vizualização do cálculo"
        '
        'grid_fatura
        '
        Me.grid_fatura.Location = New System.Drawing.Point(3, 12)
        Me.grid_fatura.Name = "grid_fatura"
        Me.grid_fatura.OcxState = CType(resources.GetObject("grid_fatura.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grid_fatura.Size = New System.Drawing.Size(640, 247)
        Me.grid_fatura.TabIndex = 0
        '
        'lblTotalLiq
        '
        Me.lblTotalLiq.AutoSize = True
        Me.lblTotalLiq.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalLiq.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalLiq.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalLiq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTotalLiq.Location = New System.Drawing.Point(446, 264)
        Me.lblTotalLiq.Name = "lblTotalLiq"
        Me.lblTotalLiq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalLiq.Size = New System.Drawing.Size(39, 17)
        Me.lblTotalLiq.TabIndex = 4
        Me.lblTotalLiq.Text = "0,00"
        Me.lblTotalLiq.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblTotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTotal.Location = New System.Drawing.Point(120, 264)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotal.Size = New System.Drawing.Size(39, 17)
        Me.lblTotal.TabIndex = 2
        Me.lblTotal.Text = "0,00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblAux_39
        '
        Me._lblAux_39.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblAux_39.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_39.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_39.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAux.SetIndex(Me._lblAux_39, CType(39, Short))
        Me._lblAux_39.Location = New System.Drawing.Point(4, 262)
        Me._lblAux_39.Name = "_lblAux_39"
        Me._lblAux_39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_39.Size = New System.Drawing.Size(110, 18)
        Me._lblAux_39.TabIndex = 1
        Me._lblAux_39.Text = " Valor Total (R$):"
        '
        '_lblAux_38
        '
        Me._lblAux_38.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblAux_38.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_38.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_38.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAux.SetIndex(Me._lblAux_38, CType(38, Short))
        Me._lblAux_38.Location = New System.Drawing.Point(319, 262)
        Me._lblAux_38.Name = "_lblAux_38"
        Me._lblAux_38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_38.Size = New System.Drawing.Size(122, 18)
        Me._lblAux_38.TabIndex = 3
        Me._lblAux_38.Text = " Valor Liquido (R$):"
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.sstLeituras)
        Me._fmeAux_2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_2, CType(2, Short))
        Me._fmeAux_2.Location = New System.Drawing.Point(3, 183)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(313, 280)
        Me._fmeAux_2.TabIndex = 3
        Me._fmeAux_2.TabStop = False
        Me._fmeAux_2.Text = "Leitura"
        '
        'sstLeituras
        '
        Me.sstLeituras.Controls.Add(Me._sstLeituras_TabPage0)
        Me.sstLeituras.Controls.Add(Me._sstLeituras_TabPage1)
        Me.sstLeituras.Controls.Add(Me._sstLeituras_TabPage2)
        Me.sstLeituras.Controls.Add(Me._sstLeituras_TabPage3)
        Me.sstLeituras.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sstLeituras.ItemSize = New System.Drawing.Size(42, 18)
        Me.sstLeituras.Location = New System.Drawing.Point(5, 12)
        Me.sstLeituras.Name = "sstLeituras"
        Me.sstLeituras.SelectedIndex = 2
        Me.sstLeituras.Size = New System.Drawing.Size(303, 264)
        Me.sstLeituras.TabIndex = 0
        '
        '_sstLeituras_TabPage0
        '
        Me._sstLeituras_TabPage0.Controls.Add(Me._fmeAux_3)
        Me._sstLeituras_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._sstLeituras_TabPage0.Name = "_sstLeituras_TabPage0"
        Me._sstLeituras_TabPage0.Size = New System.Drawing.Size(295, 238)
        Me._sstLeituras_TabPage0.TabIndex = 0
        '
        '_fmeAux_3
        '
        Me._fmeAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_3.Controls.Add(Me.txtLeit_Kvarh)
        Me._fmeAux_3.Controls.Add(Me.txtLeit_Demanda)
        Me._fmeAux_3.Controls.Add(Me.txtLeit_Consumo)
        Me._fmeAux_3.Controls.Add(Me._lblAux_9)
        Me._fmeAux_3.Controls.Add(Me._lblAux_8)
        Me._fmeAux_3.Controls.Add(Me._lblAux_10)
        Me._fmeAux_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._fmeAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_3, CType(3, Short))
        Me._fmeAux_3.Location = New System.Drawing.Point(0, 0)
        Me._fmeAux_3.Name = "_fmeAux_3"
        Me._fmeAux_3.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_3.Size = New System.Drawing.Size(295, 238)
        Me._fmeAux_3.TabIndex = 0
        Me._fmeAux_3.TabStop = False
        '
        'txtLeit_Kvarh
        '
        Me.txtLeit_Kvarh.AcceptsReturn = True
        Me.txtLeit_Kvarh.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeit_Kvarh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeit_Kvarh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeit_Kvarh.Location = New System.Drawing.Point(129, 72)
        Me.txtLeit_Kvarh.MaxLength = 0
        Me.txtLeit_Kvarh.Name = "txtLeit_Kvarh"
        Me.txtLeit_Kvarh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeit_Kvarh.Size = New System.Drawing.Size(155, 24)
        Me.txtLeit_Kvarh.TabIndex = 5
        Me.txtLeit_Kvarh.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLeit_Demanda
        '
        Me.txtLeit_Demanda.AcceptsReturn = True
        Me.txtLeit_Demanda.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeit_Demanda.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeit_Demanda.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeit_Demanda.Location = New System.Drawing.Point(129, 43)
        Me.txtLeit_Demanda.MaxLength = 0
        Me.txtLeit_Demanda.Name = "txtLeit_Demanda"
        Me.txtLeit_Demanda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeit_Demanda.Size = New System.Drawing.Size(155, 24)
        Me.txtLeit_Demanda.TabIndex = 3
        Me.txtLeit_Demanda.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLeit_Consumo
        '
        Me.txtLeit_Consumo.AcceptsReturn = True
        Me.txtLeit_Consumo.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeit_Consumo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeit_Consumo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeit_Consumo.Location = New System.Drawing.Point(129, 12)
        Me.txtLeit_Consumo.MaxLength = 0
        Me.txtLeit_Consumo.Name = "txtLeit_Consumo"
        Me.txtLeit_Consumo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeit_Consumo.Size = New System.Drawing.Size(155, 24)
        Me.txtLeit_Consumo.TabIndex = 1
        Me.txtLeit_Consumo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_9
        '
        Me._lblAux_9.AutoSize = True
        Me._lblAux_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
        Me._lblAux_9.Location = New System.Drawing.Point(9, 47)
        Me._lblAux_9.Name = "_lblAux_9"
        Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_9.Size = New System.Drawing.Size(67, 17)
        Me._lblAux_9.TabIndex = 2
        Me._lblAux_9.Text = "Demanda"
        '
        '_lblAux_8
        '
        Me._lblAux_8.AutoSize = True
        Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(9, 16)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(67, 17)
        Me._lblAux_8.TabIndex = 0
        Me._lblAux_8.Text = "Consumo"
        '
        '_lblAux_10
        '
        Me._lblAux_10.AutoSize = True
        Me._lblAux_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
        Me._lblAux_10.Location = New System.Drawing.Point(9, 76)
        Me._lblAux_10.Name = "_lblAux_10"
        Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_10.Size = New System.Drawing.Size(44, 17)
        Me._lblAux_10.TabIndex = 4
        Me._lblAux_10.Text = "kVArh"
        '
        '_sstLeituras_TabPage1
        '
        Me._sstLeituras_TabPage1.Controls.Add(Me._fmeAux_4)
        Me._sstLeituras_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._sstLeituras_TabPage1.Name = "_sstLeituras_TabPage1"
        Me._sstLeituras_TabPage1.Size = New System.Drawing.Size(295, 238)
        Me._sstLeituras_TabPage1.TabIndex = 1
        '
        '_fmeAux_4
        '
        Me._fmeAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_4.Controls.Add(Me.txt_Auto_Deficit_Dem_HI)
        Me._fmeAux_4.Controls.Add(Me.txt_Auto_Deficit_Dem)
        Me._fmeAux_4.Controls.Add(Me.txt_Auto_Dem_Supl)
        Me._fmeAux_4.Controls.Add(Me.txt_Auto_Consumo)
        Me._fmeAux_4.Controls.Add(Me._lblAux_14)
        Me._fmeAux_4.Controls.Add(Me._lblAux_13)
        Me._fmeAux_4.Controls.Add(Me._lblAux_12)
        Me._fmeAux_4.Controls.Add(Me._lblAux_11)
        Me._fmeAux_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me._fmeAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_4, CType(4, Short))
        Me._fmeAux_4.Location = New System.Drawing.Point(0, 0)
        Me._fmeAux_4.Name = "_fmeAux_4"
        Me._fmeAux_4.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_4.Size = New System.Drawing.Size(295, 238)
        Me._fmeAux_4.TabIndex = 0
        Me._fmeAux_4.TabStop = False
        '
        'txt_Auto_Deficit_Dem_HI
        '
        Me.txt_Auto_Deficit_Dem_HI.AcceptsReturn = True
        Me.txt_Auto_Deficit_Dem_HI.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Auto_Deficit_Dem_HI.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Auto_Deficit_Dem_HI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Auto_Deficit_Dem_HI.Location = New System.Drawing.Point(129, 99)
        Me.txt_Auto_Deficit_Dem_HI.MaxLength = 0
        Me.txt_Auto_Deficit_Dem_HI.Name = "txt_Auto_Deficit_Dem_HI"
        Me.txt_Auto_Deficit_Dem_HI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Auto_Deficit_Dem_HI.Size = New System.Drawing.Size(155, 24)
        Me.txt_Auto_Deficit_Dem_HI.TabIndex = 7
        Me.txt_Auto_Deficit_Dem_HI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Auto_Deficit_Dem
        '
        Me.txt_Auto_Deficit_Dem.AcceptsReturn = True
        Me.txt_Auto_Deficit_Dem.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Auto_Deficit_Dem.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Auto_Deficit_Dem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Auto_Deficit_Dem.Location = New System.Drawing.Point(129, 70)
        Me.txt_Auto_Deficit_Dem.MaxLength = 0
        Me.txt_Auto_Deficit_Dem.Name = "txt_Auto_Deficit_Dem"
        Me.txt_Auto_Deficit_Dem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Auto_Deficit_Dem.Size = New System.Drawing.Size(155, 24)
        Me.txt_Auto_Deficit_Dem.TabIndex = 5
        Me.txt_Auto_Deficit_Dem.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Auto_Dem_Supl
        '
        Me.txt_Auto_Dem_Supl.AcceptsReturn = True
        Me.txt_Auto_Dem_Supl.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Auto_Dem_Supl.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Auto_Dem_Supl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Auto_Dem_Supl.Location = New System.Drawing.Point(129, 41)
        Me.txt_Auto_Dem_Supl.MaxLength = 0
        Me.txt_Auto_Dem_Supl.Name = "txt_Auto_Dem_Supl"
        Me.txt_Auto_Dem_Supl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Auto_Dem_Supl.Size = New System.Drawing.Size(155, 24)
        Me.txt_Auto_Dem_Supl.TabIndex = 3
        Me.txt_Auto_Dem_Supl.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Auto_Consumo
        '
        Me.txt_Auto_Consumo.AcceptsReturn = True
        Me.txt_Auto_Consumo.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Auto_Consumo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Auto_Consumo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Auto_Consumo.Location = New System.Drawing.Point(129, 12)
        Me.txt_Auto_Consumo.MaxLength = 0
        Me.txt_Auto_Consumo.Name = "txt_Auto_Consumo"
        Me.txt_Auto_Consumo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Auto_Consumo.Size = New System.Drawing.Size(155, 24)
        Me.txt_Auto_Consumo.TabIndex = 1
        Me.txt_Auto_Consumo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_14
        '
        Me._lblAux_14.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
        Me._lblAux_14.Location = New System.Drawing.Point(9, 103)
        Me._lblAux_14.Name = "_lblAux_14"
        Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_14.Size = New System.Drawing.Size(115, 29)
        Me._lblAux_14.TabIndex = 6
        Me._lblAux_14.Text = "Deficit de Demanda Horário Incentivado"
        '
        '_lblAux_13
        '
        Me._lblAux_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
        Me._lblAux_13.Location = New System.Drawing.Point(9, 74)
        Me._lblAux_13.Name = "_lblAux_13"
        Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_13.Size = New System.Drawing.Size(115, 13)
        Me._lblAux_13.TabIndex = 4
        Me._lblAux_13.Text = "Deficit de Demanda"
        '
        '_lblAux_12
        '
        Me._lblAux_12.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
        Me._lblAux_12.Location = New System.Drawing.Point(9, 45)
        Me._lblAux_12.Name = "_lblAux_12"
        Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_12.Size = New System.Drawing.Size(115, 13)
        Me._lblAux_12.TabIndex = 2
        Me._lblAux_12.Text = "Demanda Suplementar"
        '
        '_lblAux_11
        '
        Me._lblAux_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
        Me._lblAux_11.Location = New System.Drawing.Point(9, 16)
        Me._lblAux_11.Name = "_lblAux_11"
        Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_11.Size = New System.Drawing.Size(115, 13)
        Me._lblAux_11.TabIndex = 0
        Me._lblAux_11.Text = "Consumo"
        '
        '_sstLeituras_TabPage2
        '
        Me._sstLeituras_TabPage2.Controls.Add(Me._fmeAux_5)
        Me._sstLeituras_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._sstLeituras_TabPage2.Name = "_sstLeituras_TabPage2"
        Me._sstLeituras_TabPage2.Size = New System.Drawing.Size(295, 238)
        Me._sstLeituras_TabPage2.TabIndex = 2
        Me._sstLeituras_TabPage2.Text = "Horosazonal"
        '
        '_fmeAux_5
        '
        Me._fmeAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_5.Controls.Add(Me.txtReverso_Residuo_p)
        Me._fmeAux_5.Controls.Add(Me.txtReverso_Residuo_fp)
        Me._fmeAux_5.Controls.Add(Me.txtReverso_fp)
        Me._fmeAux_5.Controls.Add(Me.txtReverso_p)
        Me._fmeAux_5.Controls.Add(Me.txtDemContr_p)
        Me._fmeAux_5.Controls.Add(Me.txtDemContr_fp)
        Me._fmeAux_5.Controls.Add(Me.txtKvarh_P)
        Me._fmeAux_5.Controls.Add(Me.txtKvarh_FP)
        Me._fmeAux_5.Controls.Add(Me.txtDem_Exc_Ponta)
        Me._fmeAux_5.Controls.Add(Me.txtDem_Exc_FP)
        Me._fmeAux_5.Controls.Add(Me.txtAjusteDemandaP)
        Me._fmeAux_5.Controls.Add(Me.txtAjusteDemandaFP)
        Me._fmeAux_5.Controls.Add(Me.txtDemanda_FP)
        Me._fmeAux_5.Controls.Add(Me.txtDemanda_p)
        Me._fmeAux_5.Controls.Add(Me.txtConsumo_FP)
        Me._fmeAux_5.Controls.Add(Me.txtConsumo_p)
        Me._fmeAux_5.Controls.Add(Me.txtParCatMWhMedio)
        Me._fmeAux_5.Controls.Add(Me.txtParCatHoras)
        Me._fmeAux_5.Controls.Add(Me._lblAux_47)
        Me._fmeAux_5.Controls.Add(Me._lblAux_46)
        Me._fmeAux_5.Controls.Add(Me._lblAux_45)
        Me._fmeAux_5.Controls.Add(Me._lblAux_26)
        Me._fmeAux_5.Controls.Add(Me._lblAux_25)
        Me._fmeAux_5.Controls.Add(Me._lblAux_21)
        Me._fmeAux_5.Controls.Add(Me._lblAux_19)
        Me._fmeAux_5.Controls.Add(Me._lblAux_20)
        Me._fmeAux_5.Controls.Add(Me._lblAux_18)
        Me._fmeAux_5.Controls.Add(Me._lblAux_16)
        Me._fmeAux_5.Controls.Add(Me._lblAux_15)
        Me._fmeAux_5.Controls.Add(Me._lblAux_17)
        Me._fmeAux_5.Controls.Add(Me._lblAux_24)
        Me._fmeAux_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me._fmeAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_5, CType(5, Short))
        Me._fmeAux_5.Location = New System.Drawing.Point(0, 0)
        Me._fmeAux_5.Name = "_fmeAux_5"
        Me._fmeAux_5.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_5.Size = New System.Drawing.Size(295, 238)
        Me._fmeAux_5.TabIndex = 0
        Me._fmeAux_5.TabStop = False
        '
        'txtReverso_Residuo_p
        '
        Me.txtReverso_Residuo_p.AcceptsReturn = True
        Me.txtReverso_Residuo_p.BackColor = System.Drawing.SystemColors.Window
        Me.txtReverso_Residuo_p.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReverso_Residuo_p.Enabled = False
        Me.txtReverso_Residuo_p.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReverso_Residuo_p.Location = New System.Drawing.Point(77, 157)
        Me.txtReverso_Residuo_p.MaxLength = 0
        Me.txtReverso_Residuo_p.Name = "txtReverso_Residuo_p"
        Me.txtReverso_Residuo_p.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReverso_Residuo_p.Size = New System.Drawing.Size(105, 24)
        Me.txtReverso_Residuo_p.TabIndex = 21
        Me.txtReverso_Residuo_p.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtReverso_Residuo_fp
        '
        Me.txtReverso_Residuo_fp.AcceptsReturn = True
        Me.txtReverso_Residuo_fp.BackColor = System.Drawing.SystemColors.Window
        Me.txtReverso_Residuo_fp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReverso_Residuo_fp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReverso_Residuo_fp.Location = New System.Drawing.Point(185, 157)
        Me.txtReverso_Residuo_fp.MaxLength = 0
        Me.txtReverso_Residuo_fp.Name = "txtReverso_Residuo_fp"
        Me.txtReverso_Residuo_fp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReverso_Residuo_fp.Size = New System.Drawing.Size(105, 24)
        Me.txtReverso_Residuo_fp.TabIndex = 22
        Me.txtReverso_Residuo_fp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtReverso_fp
        '
        Me.txtReverso_fp.AcceptsReturn = True
        Me.txtReverso_fp.BackColor = System.Drawing.SystemColors.Window
        Me.txtReverso_fp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReverso_fp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReverso_fp.Location = New System.Drawing.Point(185, 135)
        Me.txtReverso_fp.MaxLength = 0
        Me.txtReverso_fp.Name = "txtReverso_fp"
        Me.txtReverso_fp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReverso_fp.Size = New System.Drawing.Size(105, 24)
        Me.txtReverso_fp.TabIndex = 19
        Me.txtReverso_fp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtReverso_p
        '
        Me.txtReverso_p.AcceptsReturn = True
        Me.txtReverso_p.BackColor = System.Drawing.SystemColors.Window
        Me.txtReverso_p.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReverso_p.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReverso_p.Location = New System.Drawing.Point(77, 135)
        Me.txtReverso_p.MaxLength = 0
        Me.txtReverso_p.Name = "txtReverso_p"
        Me.txtReverso_p.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReverso_p.Size = New System.Drawing.Size(105, 24)
        Me.txtReverso_p.TabIndex = 18
        Me.txtReverso_p.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDemContr_p
        '
        Me.txtDemContr_p.AcceptsReturn = True
        Me.txtDemContr_p.BackColor = System.Drawing.SystemColors.Control
        Me.txtDemContr_p.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDemContr_p.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDemContr_p.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDemContr_p.Location = New System.Drawing.Point(77, 179)
        Me.txtDemContr_p.MaxLength = 0
        Me.txtDemContr_p.Name = "txtDemContr_p"
        Me.txtDemContr_p.ReadOnly = True
        Me.txtDemContr_p.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDemContr_p.Size = New System.Drawing.Size(105, 24)
        Me.txtDemContr_p.TabIndex = 24
        Me.txtDemContr_p.TabStop = False
        Me.txtDemContr_p.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDemContr_fp
        '
        Me.txtDemContr_fp.AcceptsReturn = True
        Me.txtDemContr_fp.BackColor = System.Drawing.SystemColors.Control
        Me.txtDemContr_fp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDemContr_fp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDemContr_fp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDemContr_fp.Location = New System.Drawing.Point(185, 179)
        Me.txtDemContr_fp.MaxLength = 0
        Me.txtDemContr_fp.Name = "txtDemContr_fp"
        Me.txtDemContr_fp.ReadOnly = True
        Me.txtDemContr_fp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDemContr_fp.Size = New System.Drawing.Size(105, 24)
        Me.txtDemContr_fp.TabIndex = 25
        Me.txtDemContr_fp.TabStop = False
        Me.txtDemContr_fp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtKvarh_P
        '
        Me.txtKvarh_P.AcceptsReturn = True
        Me.txtKvarh_P.BackColor = System.Drawing.SystemColors.Window
        Me.txtKvarh_P.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKvarh_P.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKvarh_P.Location = New System.Drawing.Point(77, 113)
        Me.txtKvarh_P.MaxLength = 0
        Me.txtKvarh_P.Name = "txtKvarh_P"
        Me.txtKvarh_P.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKvarh_P.Size = New System.Drawing.Size(105, 24)
        Me.txtKvarh_P.TabIndex = 15
        Me.txtKvarh_P.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtKvarh_FP
        '
        Me.txtKvarh_FP.AcceptsReturn = True
        Me.txtKvarh_FP.BackColor = System.Drawing.SystemColors.Window
        Me.txtKvarh_FP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKvarh_FP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKvarh_FP.Location = New System.Drawing.Point(185, 113)
        Me.txtKvarh_FP.MaxLength = 0
        Me.txtKvarh_FP.Name = "txtKvarh_FP"
        Me.txtKvarh_FP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKvarh_FP.Size = New System.Drawing.Size(105, 24)
        Me.txtKvarh_FP.TabIndex = 16
        Me.txtKvarh_FP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDem_Exc_Ponta
        '
        Me.txtDem_Exc_Ponta.AcceptsReturn = True
        Me.txtDem_Exc_Ponta.BackColor = System.Drawing.SystemColors.Window
        Me.txtDem_Exc_Ponta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDem_Exc_Ponta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDem_Exc_Ponta.Location = New System.Drawing.Point(77, 69)
        Me.txtDem_Exc_Ponta.MaxLength = 0
        Me.txtDem_Exc_Ponta.Name = "txtDem_Exc_Ponta"
        Me.txtDem_Exc_Ponta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDem_Exc_Ponta.Size = New System.Drawing.Size(105, 24)
        Me.txtDem_Exc_Ponta.TabIndex = 9
        Me.txtDem_Exc_Ponta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDem_Exc_FP
        '
        Me.txtDem_Exc_FP.AcceptsReturn = True
        Me.txtDem_Exc_FP.BackColor = System.Drawing.SystemColors.Window
        Me.txtDem_Exc_FP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDem_Exc_FP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDem_Exc_FP.Location = New System.Drawing.Point(185, 69)
        Me.txtDem_Exc_FP.MaxLength = 0
        Me.txtDem_Exc_FP.Name = "txtDem_Exc_FP"
        Me.txtDem_Exc_FP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDem_Exc_FP.Size = New System.Drawing.Size(105, 24)
        Me.txtDem_Exc_FP.TabIndex = 10
        Me.txtDem_Exc_FP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAjusteDemandaP
        '
        Me.txtAjusteDemandaP.AcceptsReturn = True
        Me.txtAjusteDemandaP.BackColor = System.Drawing.SystemColors.Window
        Me.txtAjusteDemandaP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAjusteDemandaP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAjusteDemandaP.Location = New System.Drawing.Point(77, 91)
        Me.txtAjusteDemandaP.MaxLength = 0
        Me.txtAjusteDemandaP.Name = "txtAjusteDemandaP"
        Me.txtAjusteDemandaP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAjusteDemandaP.Size = New System.Drawing.Size(105, 24)
        Me.txtAjusteDemandaP.TabIndex = 12
        Me.txtAjusteDemandaP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAjusteDemandaFP
        '
        Me.txtAjusteDemandaFP.AcceptsReturn = True
        Me.txtAjusteDemandaFP.BackColor = System.Drawing.SystemColors.Window
        Me.txtAjusteDemandaFP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAjusteDemandaFP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAjusteDemandaFP.Location = New System.Drawing.Point(185, 91)
        Me.txtAjusteDemandaFP.MaxLength = 0
        Me.txtAjusteDemandaFP.Name = "txtAjusteDemandaFP"
        Me.txtAjusteDemandaFP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAjusteDemandaFP.Size = New System.Drawing.Size(105, 24)
        Me.txtAjusteDemandaFP.TabIndex = 13
        Me.txtAjusteDemandaFP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDemanda_FP
        '
        Me.txtDemanda_FP.AcceptsReturn = True
        Me.txtDemanda_FP.BackColor = System.Drawing.SystemColors.Window
        Me.txtDemanda_FP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDemanda_FP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDemanda_FP.Location = New System.Drawing.Point(185, 47)
        Me.txtDemanda_FP.MaxLength = 0
        Me.txtDemanda_FP.Name = "txtDemanda_FP"
        Me.txtDemanda_FP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDemanda_FP.Size = New System.Drawing.Size(105, 24)
        Me.txtDemanda_FP.TabIndex = 7
        Me.txtDemanda_FP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDemanda_p
        '
        Me.txtDemanda_p.AcceptsReturn = True
        Me.txtDemanda_p.BackColor = System.Drawing.SystemColors.Window
        Me.txtDemanda_p.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDemanda_p.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDemanda_p.Location = New System.Drawing.Point(77, 47)
        Me.txtDemanda_p.MaxLength = 0
        Me.txtDemanda_p.Name = "txtDemanda_p"
        Me.txtDemanda_p.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDemanda_p.Size = New System.Drawing.Size(105, 24)
        Me.txtDemanda_p.TabIndex = 6
        Me.txtDemanda_p.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConsumo_FP
        '
        Me.txtConsumo_FP.AcceptsReturn = True
        Me.txtConsumo_FP.BackColor = System.Drawing.SystemColors.Window
        Me.txtConsumo_FP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConsumo_FP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConsumo_FP.Location = New System.Drawing.Point(185, 25)
        Me.txtConsumo_FP.MaxLength = 0
        Me.txtConsumo_FP.Name = "txtConsumo_FP"
        Me.txtConsumo_FP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConsumo_FP.Size = New System.Drawing.Size(105, 24)
        Me.txtConsumo_FP.TabIndex = 4
        Me.txtConsumo_FP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConsumo_p
        '
        Me.txtConsumo_p.AcceptsReturn = True
        Me.txtConsumo_p.BackColor = System.Drawing.SystemColors.Window
        Me.txtConsumo_p.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConsumo_p.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConsumo_p.Location = New System.Drawing.Point(77, 25)
        Me.txtConsumo_p.MaxLength = 0
        Me.txtConsumo_p.Name = "txtConsumo_p"
        Me.txtConsumo_p.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConsumo_p.Size = New System.Drawing.Size(105, 24)
        Me.txtConsumo_p.TabIndex = 3
        Me.txtConsumo_p.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtParCatMWhMedio
        '
        Me.txtParCatMWhMedio.AcceptsReturn = True
        Me.txtParCatMWhMedio.BackColor = System.Drawing.SystemColors.Window
        Me.txtParCatMWhMedio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParCatMWhMedio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParCatMWhMedio.Location = New System.Drawing.Point(77, 215)
        Me.txtParCatMWhMedio.MaxLength = 0
        Me.txtParCatMWhMedio.Name = "txtParCatMWhMedio"
        Me.txtParCatMWhMedio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParCatMWhMedio.Size = New System.Drawing.Size(105, 24)
        Me.txtParCatMWhMedio.TabIndex = 29
        Me.txtParCatMWhMedio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtParCatHoras
        '
        Me.txtParCatHoras.AcceptsReturn = True
        Me.txtParCatHoras.BackColor = System.Drawing.SystemColors.Window
        Me.txtParCatHoras.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParCatHoras.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParCatHoras.Location = New System.Drawing.Point(185, 215)
        Me.txtParCatHoras.MaxLength = 0
        Me.txtParCatHoras.Name = "txtParCatHoras"
        Me.txtParCatHoras.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParCatHoras.Size = New System.Drawing.Size(105, 24)
        Me.txtParCatHoras.TabIndex = 30
        Me.txtParCatHoras.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_47
        '
        Me._lblAux_47.AutoSize = True
        Me._lblAux_47.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_47.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_47.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_47, CType(47, Short))
        Me._lblAux_47.Location = New System.Drawing.Point(6, 161)
        Me._lblAux_47.Name = "_lblAux_47"
        Me._lblAux_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_47.Size = New System.Drawing.Size(67, 17)
        Me._lblAux_47.TabIndex = 20
        Me._lblAux_47.Text = "Res.Rev.:"
        '
        '_lblAux_46
        '
        Me._lblAux_46.AutoSize = True
        Me._lblAux_46.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_46.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_46.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_46, CType(46, Short))
        Me._lblAux_46.Location = New System.Drawing.Point(6, 139)
        Me._lblAux_46.Name = "_lblAux_46"
        Me._lblAux_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_46.Size = New System.Drawing.Size(63, 17)
        Me._lblAux_46.TabIndex = 17
        Me._lblAux_46.Text = "Reverso:"
        '
        '_lblAux_45
        '
        Me._lblAux_45.AutoSize = True
        Me._lblAux_45.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_45.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_45.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_45, CType(45, Short))
        Me._lblAux_45.Location = New System.Drawing.Point(6, 183)
        Me._lblAux_45.Name = "_lblAux_45"
        Me._lblAux_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_45.Size = New System.Drawing.Size(92, 17)
        Me._lblAux_45.TabIndex = 23
        Me._lblAux_45.Text = "Contr.Dem.:"
        '
        '_lblAux_26
        '
        Me._lblAux_26.AutoSize = True
        Me._lblAux_26.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_26, CType(26, Short))
        Me._lblAux_26.Location = New System.Drawing.Point(6, 219)
        Me._lblAux_26.Name = "_lblAux_26"
        Me._lblAux_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_26.Size = New System.Drawing.Size(83, 17)
        Me._lblAux_26.TabIndex = 28
        Me._lblAux_26.Text = "Parc.Cativo:"
        '
        '_lblAux_25
        '
        Me._lblAux_25.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_25, CType(25, Short))
        Me._lblAux_25.Location = New System.Drawing.Point(185, 202)
        Me._lblAux_25.Name = "_lblAux_25"
        Me._lblAux_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_25.Size = New System.Drawing.Size(105, 13)
        Me._lblAux_25.TabIndex = 27
        Me._lblAux_25.Text = "MWh Méd. / Horas"
        Me._lblAux_25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_lblAux_21
        '
        Me._lblAux_21.AutoSize = True
        Me._lblAux_21.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_21, CType(21, Short))
        Me._lblAux_21.Location = New System.Drawing.Point(6, 117)
        Me._lblAux_21.Name = "_lblAux_21"
        Me._lblAux_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_21.Size = New System.Drawing.Size(96, 17)
        Me._lblAux_21.TabIndex = 14
        Me._lblAux_21.Text = "Reativo UFER:"
        '
        '_lblAux_19
        '
        Me._lblAux_19.AutoSize = True
        Me._lblAux_19.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_19, CType(19, Short))
        Me._lblAux_19.Location = New System.Drawing.Point(6, 73)
        Me._lblAux_19.Name = "_lblAux_19"
        Me._lblAux_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_19.Size = New System.Drawing.Size(88, 17)
        Me._lblAux_19.TabIndex = 8
        Me._lblAux_19.Text = "Dem.Exced.:"
        '
        '_lblAux_20
        '
        Me._lblAux_20.AutoSize = True
        Me._lblAux_20.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_20, CType(20, Short))
        Me._lblAux_20.Location = New System.Drawing.Point(6, 95)
        Me._lblAux_20.Name = "_lblAux_20"
        Me._lblAux_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_20.Size = New System.Drawing.Size(84, 17)
        Me._lblAux_20.TabIndex = 11
        Me._lblAux_20.Text = "Ajuste Dem:"
        '
        '_lblAux_18
        '
        Me._lblAux_18.AutoSize = True
        Me._lblAux_18.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_18, CType(18, Short))
        Me._lblAux_18.Location = New System.Drawing.Point(6, 51)
        Me._lblAux_18.Name = "_lblAux_18"
        Me._lblAux_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_18.Size = New System.Drawing.Size(72, 17)
        Me._lblAux_18.TabIndex = 5
        Me._lblAux_18.Text = "Demanda:"
        '
        '_lblAux_16
        '
        Me._lblAux_16.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
        Me._lblAux_16.Location = New System.Drawing.Point(185, 11)
        Me._lblAux_16.Name = "_lblAux_16"
        Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_16.Size = New System.Drawing.Size(105, 13)
        Me._lblAux_16.TabIndex = 1
        Me._lblAux_16.Text = "Fora Ponta"
        Me._lblAux_16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_lblAux_15
        '
        Me._lblAux_15.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
        Me._lblAux_15.Location = New System.Drawing.Point(77, 12)
        Me._lblAux_15.Name = "_lblAux_15"
        Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_15.Size = New System.Drawing.Size(105, 13)
        Me._lblAux_15.TabIndex = 0
        Me._lblAux_15.Text = "na Ponta"
        Me._lblAux_15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_lblAux_17
        '
        Me._lblAux_17.AutoSize = True
        Me._lblAux_17.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_17, CType(17, Short))
        Me._lblAux_17.Location = New System.Drawing.Point(6, 29)
        Me._lblAux_17.Name = "_lblAux_17"
        Me._lblAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_17.Size = New System.Drawing.Size(72, 17)
        Me._lblAux_17.TabIndex = 2
        Me._lblAux_17.Text = "Consumo:"
        '
        '_lblAux_24
        '
        Me._lblAux_24.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_24, CType(24, Short))
        Me._lblAux_24.Location = New System.Drawing.Point(77, 202)
        Me._lblAux_24.Name = "_lblAux_24"
        Me._lblAux_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_24.Size = New System.Drawing.Size(105, 13)
        Me._lblAux_24.TabIndex = 26
        Me._lblAux_24.Text = "MWh Médio"
        Me._lblAux_24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_sstLeituras_TabPage3
        '
        Me._sstLeituras_TabPage3.Controls.Add(Me._fmeAux_6)
        Me._sstLeituras_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._sstLeituras_TabPage3.Name = "_sstLeituras_TabPage3"
        Me._sstLeituras_TabPage3.Size = New System.Drawing.Size(295, 238)
        Me._sstLeituras_TabPage3.TabIndex = 3
        Me._sstLeituras_TabPage3.Text = "Preço Médio"
        '
        '_fmeAux_6
        '
        Me._fmeAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_6.Controls.Add(Me.txtCCEEIcmsIntermediario)
        Me._fmeAux_6.Controls.Add(Me.txtCCEEBaseIntermediaria)
        Me._fmeAux_6.Controls.Add(Me.txtCCEEEnergiaComprada)
        Me._fmeAux_6.Controls.Add(Me.txtCCEEBasePisCof)
        Me._fmeAux_6.Controls.Add(Me.txtCCEEValorPis)
        Me._fmeAux_6.Controls.Add(Me.txtCCEEValorIcms)
        Me._fmeAux_6.Controls.Add(Me.txtCCEEBaseIcms)
        Me._fmeAux_6.Controls.Add(Me.txtCCEEConsumoTotal)
        Me._fmeAux_6.Controls.Add(Me.cmdCCEEEnergiaComprada)
        Me._fmeAux_6.Controls.Add(Me.cmdCCEEBuscaDados)
        Me._fmeAux_6.Controls.Add(Me.txtCCEEPrecoMedio)
        Me._fmeAux_6.Controls.Add(Me.txtCCEEValorCofins)
        Me._fmeAux_6.Controls.Add(Me.txtCCEEAliquotaIcms)
        Me._fmeAux_6.Controls.Add(Me.txtCCEEAliquotaPis)
        Me._fmeAux_6.Controls.Add(Me.txtCCEEAliquotaCofins)
        Me._fmeAux_6.Controls.Add(Me.dtpMesAnoConsumo)
        Me._fmeAux_6.Controls.Add(Me._lblAux_32)
        Me._fmeAux_6.Controls.Add(Me._lblAux_31)
        Me._fmeAux_6.Controls.Add(Me._lblAux_29)
        Me._fmeAux_6.Controls.Add(Me._lblAux_28)
        Me._fmeAux_6.Controls.Add(Me._lblAux_34)
        Me._fmeAux_6.Controls.Add(Me._lblAux_27)
        Me._fmeAux_6.Controls.Add(Me._lblAux_35)
        Me._fmeAux_6.Controls.Add(Me._lblAux_36)
        Me._fmeAux_6.Controls.Add(Me._lblAux_37)
        Me._fmeAux_6.Controls.Add(Me._lblAux_33)
        Me._fmeAux_6.Controls.Add(Me._lblAux_30)
        Me._fmeAux_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me._fmeAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_6, CType(6, Short))
        Me._fmeAux_6.Location = New System.Drawing.Point(0, 0)
        Me._fmeAux_6.Name = "_fmeAux_6"
        Me._fmeAux_6.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_6.Size = New System.Drawing.Size(295, 238)
        Me._fmeAux_6.TabIndex = 0
        Me._fmeAux_6.TabStop = False
        '
        'txtCCEEIcmsIntermediario
        '
        Me.txtCCEEIcmsIntermediario.AcceptsReturn = True
        Me.txtCCEEIcmsIntermediario.BackColor = System.Drawing.SystemColors.Control
        Me.txtCCEEIcmsIntermediario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCEEIcmsIntermediario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCCEEIcmsIntermediario.Location = New System.Drawing.Point(148, 100)
        Me.txtCCEEIcmsIntermediario.MaxLength = 0
        Me.txtCCEEIcmsIntermediario.Name = "txtCCEEIcmsIntermediario"
        Me.txtCCEEIcmsIntermediario.ReadOnly = True
        Me.txtCCEEIcmsIntermediario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCEEIcmsIntermediario.Size = New System.Drawing.Size(144, 24)
        Me.txtCCEEIcmsIntermediario.TabIndex = 13
        Me.txtCCEEIcmsIntermediario.TabStop = False
        Me.txtCCEEIcmsIntermediario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCCEEBaseIntermediaria
        '
        Me.txtCCEEBaseIntermediaria.AcceptsReturn = True
        Me.txtCCEEBaseIntermediaria.BackColor = System.Drawing.SystemColors.Control
        Me.txtCCEEBaseIntermediaria.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCEEBaseIntermediaria.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCCEEBaseIntermediaria.Location = New System.Drawing.Point(148, 78)
        Me.txtCCEEBaseIntermediaria.MaxLength = 0
        Me.txtCCEEBaseIntermediaria.Name = "txtCCEEBaseIntermediaria"
        Me.txtCCEEBaseIntermediaria.ReadOnly = True
        Me.txtCCEEBaseIntermediaria.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCEEBaseIntermediaria.Size = New System.Drawing.Size(144, 24)
        Me.txtCCEEBaseIntermediaria.TabIndex = 11
        Me.txtCCEEBaseIntermediaria.TabStop = False
        Me.txtCCEEBaseIntermediaria.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCCEEEnergiaComprada
        '
        Me.txtCCEEEnergiaComprada.AcceptsReturn = True
        Me.txtCCEEEnergiaComprada.BackColor = System.Drawing.SystemColors.Window
        Me.txtCCEEEnergiaComprada.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCEEEnergiaComprada.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCCEEEnergiaComprada.Location = New System.Drawing.Point(148, 56)
        Me.txtCCEEEnergiaComprada.MaxLength = 0
        Me.txtCCEEEnergiaComprada.Name = "txtCCEEEnergiaComprada"
        Me.txtCCEEEnergiaComprada.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCEEEnergiaComprada.Size = New System.Drawing.Size(144, 24)
        Me.txtCCEEEnergiaComprada.TabIndex = 9
        Me.txtCCEEEnergiaComprada.TabStop = False
        Me.txtCCEEEnergiaComprada.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCCEEBasePisCof
        '
        Me.txtCCEEBasePisCof.AcceptsReturn = True
        Me.txtCCEEBasePisCof.BackColor = System.Drawing.SystemColors.Control
        Me.txtCCEEBasePisCof.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCEEBasePisCof.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCCEEBasePisCof.Location = New System.Drawing.Point(148, 144)
        Me.txtCCEEBasePisCof.MaxLength = 0
        Me.txtCCEEBasePisCof.Name = "txtCCEEBasePisCof"
        Me.txtCCEEBasePisCof.ReadOnly = True
        Me.txtCCEEBasePisCof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCEEBasePisCof.Size = New System.Drawing.Size(144, 24)
        Me.txtCCEEBasePisCof.TabIndex = 17
        Me.txtCCEEBasePisCof.TabStop = False
        Me.txtCCEEBasePisCof.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCCEEValorPis
        '
        Me.txtCCEEValorPis.AcceptsReturn = True
        Me.txtCCEEValorPis.BackColor = System.Drawing.SystemColors.Window
        Me.txtCCEEValorPis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCEEValorPis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCCEEValorPis.Location = New System.Drawing.Point(148, 193)
        Me.txtCCEEValorPis.MaxLength = 0
        Me.txtCCEEValorPis.Name = "txtCCEEValorPis"
        Me.txtCCEEValorPis.ReadOnly = True
        Me.txtCCEEValorPis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCEEValorPis.Size = New System.Drawing.Size(144, 24)
        Me.txtCCEEValorPis.TabIndex = 23
        Me.txtCCEEValorPis.TabStop = False
        Me.txtCCEEValorPis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCCEEValorIcms
        '
        Me.txtCCEEValorIcms.AcceptsReturn = True
        Me.txtCCEEValorIcms.BackColor = System.Drawing.SystemColors.Window
        Me.txtCCEEValorIcms.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCEEValorIcms.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCCEEValorIcms.Location = New System.Drawing.Point(148, 171)
        Me.txtCCEEValorIcms.MaxLength = 0
        Me.txtCCEEValorIcms.Name = "txtCCEEValorIcms"
        Me.txtCCEEValorIcms.ReadOnly = True
        Me.txtCCEEValorIcms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCEEValorIcms.Size = New System.Drawing.Size(144, 24)
        Me.txtCCEEValorIcms.TabIndex = 20
        Me.txtCCEEValorIcms.TabStop = False
        Me.txtCCEEValorIcms.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCCEEBaseIcms
        '
        Me.txtCCEEBaseIcms.AcceptsReturn = True
        Me.txtCCEEBaseIcms.BackColor = System.Drawing.SystemColors.Control
        Me.txtCCEEBaseIcms.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCEEBaseIcms.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCCEEBaseIcms.Location = New System.Drawing.Point(148, 122)
        Me.txtCCEEBaseIcms.MaxLength = 0
        Me.txtCCEEBaseIcms.Name = "txtCCEEBaseIcms"
        Me.txtCCEEBaseIcms.ReadOnly = True
        Me.txtCCEEBaseIcms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCEEBaseIcms.Size = New System.Drawing.Size(144, 24)
        Me.txtCCEEBaseIcms.TabIndex = 15
        Me.txtCCEEBaseIcms.TabStop = False
        Me.txtCCEEBaseIcms.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCCEEConsumoTotal
        '
        Me.txtCCEEConsumoTotal.AcceptsReturn = True
        Me.txtCCEEConsumoTotal.BackColor = System.Drawing.SystemColors.Window
        Me.txtCCEEConsumoTotal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCEEConsumoTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCCEEConsumoTotal.Location = New System.Drawing.Point(148, 34)
        Me.txtCCEEConsumoTotal.MaxLength = 0
        Me.txtCCEEConsumoTotal.Name = "txtCCEEConsumoTotal"
        Me.txtCCEEConsumoTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCEEConsumoTotal.Size = New System.Drawing.Size(144, 24)
        Me.txtCCEEConsumoTotal.TabIndex = 7
        Me.txtCCEEConsumoTotal.TabStop = False
        Me.txtCCEEConsumoTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdCCEEEnergiaComprada
        '
        Me.cmdCCEEEnergiaComprada.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCCEEEnergiaComprada.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCCEEEnergiaComprada.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCCEEEnergiaComprada.Location = New System.Drawing.Point(267, 8)
        Me.cmdCCEEEnergiaComprada.Name = "cmdCCEEEnergiaComprada"
        Me.cmdCCEEEnergiaComprada.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCCEEEnergiaComprada.Size = New System.Drawing.Size(25, 26)
        Me.cmdCCEEEnergiaComprada.TabIndex = 5
        Me.cmdCCEEEnergiaComprada.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCCEEEnergiaComprada.UseVisualStyleBackColor = True
        '
        'cmdCCEEBuscaDados
        '
        Me.cmdCCEEBuscaDados.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCCEEBuscaDados.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCCEEBuscaDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCCEEBuscaDados.Location = New System.Drawing.Point(122, 9)
        Me.cmdCCEEBuscaDados.Name = "cmdCCEEBuscaDados"
        Me.cmdCCEEBuscaDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCCEEBuscaDados.Size = New System.Drawing.Size(25, 26)
        Me.cmdCCEEBuscaDados.TabIndex = 2
        Me.cmdCCEEBuscaDados.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCCEEBuscaDados.UseVisualStyleBackColor = True
        '
        'txtCCEEPrecoMedio
        '
        Me.txtCCEEPrecoMedio.AcceptsReturn = True
        Me.txtCCEEPrecoMedio.BackColor = System.Drawing.SystemColors.Window
        Me.txtCCEEPrecoMedio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCEEPrecoMedio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCCEEPrecoMedio.Location = New System.Drawing.Point(194, 10)
        Me.txtCCEEPrecoMedio.MaxLength = 0
        Me.txtCCEEPrecoMedio.Name = "txtCCEEPrecoMedio"
        Me.txtCCEEPrecoMedio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCEEPrecoMedio.Size = New System.Drawing.Size(69, 24)
        Me.txtCCEEPrecoMedio.TabIndex = 4
        Me.txtCCEEPrecoMedio.TabStop = False
        Me.txtCCEEPrecoMedio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCCEEValorCofins
        '
        Me.txtCCEEValorCofins.AcceptsReturn = True
        Me.txtCCEEValorCofins.BackColor = System.Drawing.SystemColors.Window
        Me.txtCCEEValorCofins.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCEEValorCofins.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCCEEValorCofins.Location = New System.Drawing.Point(148, 215)
        Me.txtCCEEValorCofins.MaxLength = 0
        Me.txtCCEEValorCofins.Name = "txtCCEEValorCofins"
        Me.txtCCEEValorCofins.ReadOnly = True
        Me.txtCCEEValorCofins.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCEEValorCofins.Size = New System.Drawing.Size(144, 24)
        Me.txtCCEEValorCofins.TabIndex = 26
        Me.txtCCEEValorCofins.TabStop = False
        Me.txtCCEEValorCofins.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCCEEAliquotaIcms
        '
        Me.txtCCEEAliquotaIcms.AcceptsReturn = True
        Me.txtCCEEAliquotaIcms.BackColor = System.Drawing.SystemColors.Window
        Me.txtCCEEAliquotaIcms.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCEEAliquotaIcms.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCCEEAliquotaIcms.Location = New System.Drawing.Point(46, 171)
        Me.txtCCEEAliquotaIcms.MaxLength = 0
        Me.txtCCEEAliquotaIcms.Name = "txtCCEEAliquotaIcms"
        Me.txtCCEEAliquotaIcms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCEEAliquotaIcms.Size = New System.Drawing.Size(98, 24)
        Me.txtCCEEAliquotaIcms.TabIndex = 19
        Me.txtCCEEAliquotaIcms.TabStop = False
        Me.txtCCEEAliquotaIcms.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCCEEAliquotaPis
        '
        Me.txtCCEEAliquotaPis.AcceptsReturn = True
        Me.txtCCEEAliquotaPis.BackColor = System.Drawing.SystemColors.Window
        Me.txtCCEEAliquotaPis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCEEAliquotaPis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCCEEAliquotaPis.Location = New System.Drawing.Point(46, 193)
        Me.txtCCEEAliquotaPis.MaxLength = 0
        Me.txtCCEEAliquotaPis.Name = "txtCCEEAliquotaPis"
        Me.txtCCEEAliquotaPis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCEEAliquotaPis.Size = New System.Drawing.Size(98, 24)
        Me.txtCCEEAliquotaPis.TabIndex = 22
        Me.txtCCEEAliquotaPis.TabStop = False
        Me.txtCCEEAliquotaPis.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCCEEAliquotaCofins
        '
        Me.txtCCEEAliquotaCofins.AcceptsReturn = True
        Me.txtCCEEAliquotaCofins.BackColor = System.Drawing.SystemColors.Window
        Me.txtCCEEAliquotaCofins.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCCEEAliquotaCofins.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCCEEAliquotaCofins.Location = New System.Drawing.Point(46, 215)
        Me.txtCCEEAliquotaCofins.MaxLength = 0
        Me.txtCCEEAliquotaCofins.Name = "txtCCEEAliquotaCofins"
        Me.txtCCEEAliquotaCofins.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCCEEAliquotaCofins.Size = New System.Drawing.Size(98, 24)
        Me.txtCCEEAliquotaCofins.TabIndex = 25
        Me.txtCCEEAliquotaCofins.TabStop = False
        Me.txtCCEEAliquotaCofins.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dtpMesAnoConsumo
        '
        Me.dtpMesAnoConsumo.CustomFormat = "MM/yyyy"
        Me.dtpMesAnoConsumo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMesAnoConsumo.Location = New System.Drawing.Point(56, 11)
        Me.dtpMesAnoConsumo.Name = "dtpMesAnoConsumo"
        Me.dtpMesAnoConsumo.Size = New System.Drawing.Size(65, 24)
        Me.dtpMesAnoConsumo.TabIndex = 1
        '
        '_lblAux_32
        '
        Me._lblAux_32.AutoSize = True
        Me._lblAux_32.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_32.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_32, CType(32, Short))
        Me._lblAux_32.Location = New System.Drawing.Point(5, 104)
        Me._lblAux_32.Name = "_lblAux_32"
        Me._lblAux_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_32.Size = New System.Drawing.Size(88, 17)
        Me._lblAux_32.TabIndex = 12
        Me._lblAux_32.Text = "Icms Auxiliar:"
        '
        '_lblAux_31
        '
        Me._lblAux_31.AutoSize = True
        Me._lblAux_31.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_31, CType(31, Short))
        Me._lblAux_31.Location = New System.Drawing.Point(5, 82)
        Me._lblAux_31.Name = "_lblAux_31"
        Me._lblAux_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_31.Size = New System.Drawing.Size(87, 17)
        Me._lblAux_31.TabIndex = 10
        Me._lblAux_31.Text = "Base Auxiliar:"
        '
        '_lblAux_29
        '
        Me._lblAux_29.AutoSize = True
        Me._lblAux_29.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_29.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_29, CType(29, Short))
        Me._lblAux_29.Location = New System.Drawing.Point(5, 38)
        Me._lblAux_29.Name = "_lblAux_29"
        Me._lblAux_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_29.Size = New System.Drawing.Size(106, 17)
        Me._lblAux_29.TabIndex = 6
        Me._lblAux_29.Text = "Consumo Total:"
        '
        '_lblAux_28
        '
        Me._lblAux_28.AutoSize = True
        Me._lblAux_28.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_28, CType(28, Short))
        Me._lblAux_28.Location = New System.Drawing.Point(149, 15)
        Me._lblAux_28.Name = "_lblAux_28"
        Me._lblAux_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_28.Size = New System.Drawing.Size(60, 17)
        Me._lblAux_28.TabIndex = 3
        Me._lblAux_28.Text = "P.Médio:"
        '
        '_lblAux_34
        '
        Me._lblAux_34.AutoSize = True
        Me._lblAux_34.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_34.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_34, CType(34, Short))
        Me._lblAux_34.Location = New System.Drawing.Point(5, 148)
        Me._lblAux_34.Name = "_lblAux_34"
        Me._lblAux_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_34.Size = New System.Drawing.Size(113, 17)
        Me._lblAux_34.TabIndex = 16
        Me._lblAux_34.Text = "Base Pis e Cofins:"
        '
        '_lblAux_27
        '
        Me._lblAux_27.AutoSize = True
        Me._lblAux_27.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_27, CType(27, Short))
        Me._lblAux_27.Location = New System.Drawing.Point(5, 14)
        Me._lblAux_27.Name = "_lblAux_27"
        Me._lblAux_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_27.Size = New System.Drawing.Size(65, 17)
        Me._lblAux_27.TabIndex = 0
        Me._lblAux_27.Text = "Mês/Ano:"
        '
        '_lblAux_35
        '
        Me._lblAux_35.AutoSize = True
        Me._lblAux_35.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_35, CType(35, Short))
        Me._lblAux_35.Location = New System.Drawing.Point(5, 175)
        Me._lblAux_35.Name = "_lblAux_35"
        Me._lblAux_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_35.Size = New System.Drawing.Size(42, 17)
        Me._lblAux_35.TabIndex = 18
        Me._lblAux_35.Text = "Icms:"
        '
        '_lblAux_36
        '
        Me._lblAux_36.AutoSize = True
        Me._lblAux_36.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_36, CType(36, Short))
        Me._lblAux_36.Location = New System.Drawing.Point(5, 197)
        Me._lblAux_36.Name = "_lblAux_36"
        Me._lblAux_36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_36.Size = New System.Drawing.Size(29, 17)
        Me._lblAux_36.TabIndex = 21
        Me._lblAux_36.Text = "Pis:"
        '
        '_lblAux_37
        '
        Me._lblAux_37.AutoSize = True
        Me._lblAux_37.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_37.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_37, CType(37, Short))
        Me._lblAux_37.Location = New System.Drawing.Point(5, 219)
        Me._lblAux_37.Name = "_lblAux_37"
        Me._lblAux_37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_37.Size = New System.Drawing.Size(50, 17)
        Me._lblAux_37.TabIndex = 24
        Me._lblAux_37.Text = "Cofins:"
        '
        '_lblAux_33
        '
        Me._lblAux_33.AutoSize = True
        Me._lblAux_33.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_33.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_33, CType(33, Short))
        Me._lblAux_33.Location = New System.Drawing.Point(5, 126)
        Me._lblAux_33.Name = "_lblAux_33"
        Me._lblAux_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_33.Size = New System.Drawing.Size(74, 17)
        Me._lblAux_33.TabIndex = 14
        Me._lblAux_33.Text = "Base Icms:"
        '
        '_lblAux_30
        '
        Me._lblAux_30.AutoSize = True
        Me._lblAux_30.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_30.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_30, CType(30, Short))
        Me._lblAux_30.Location = New System.Drawing.Point(5, 60)
        Me._lblAux_30.Name = "_lblAux_30"
        Me._lblAux_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_30.Size = New System.Drawing.Size(146, 17)
        Me._lblAux_30.TabIndex = 8
        Me._lblAux_30.Text = "Comercializadora (R$):"
        '
        'cmdCalcular
        '
        Me.cmdCalcular.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCalcular.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCalcular.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalcular.Location = New System.Drawing.Point(158, 1)
        Me.cmdCalcular.Name = "cmdCalcular"
        Me.cmdCalcular.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalcular.Size = New System.Drawing.Size(73, 53)
        Me.cmdCalcular.TabIndex = 9
        Me.cmdCalcular.Text = "&Calcular"
        Me.cmdCalcular.UseVisualStyleBackColor = True
        '
        'cmdGravarFatura
        '
        Me.cmdGravarFatura.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravarFatura.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGravarFatura.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGravarFatura.Location = New System.Drawing.Point(231, 1)
        Me.cmdGravarFatura.Name = "cmdGravarFatura"
        Me.cmdGravarFatura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGravarFatura.Size = New System.Drawing.Size(73, 53)
        Me.cmdGravarFatura.TabIndex = 10
        Me.cmdGravarFatura.Text = "&Salvar Fatura"
        Me.cmdGravarFatura.UseVisualStyleBackColor = True
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(77, 1)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 53)
        Me.cmdImprimir.TabIndex = 8
        Me.cmdImprimir.Text = "Ca&derno"
        Me.cmdImprimir.UseVisualStyleBackColor = True
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(888, 1)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 53)
        Me.cmdFechar.TabIndex = 15
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = True
        '
        'cmdGravaLeitura
        '
        Me.cmdGravaLeitura.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravaLeitura.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGravaLeitura.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGravaLeitura.Location = New System.Drawing.Point(304, 1)
        Me.cmdGravaLeitura.Name = "cmdGravaLeitura"
        Me.cmdGravaLeitura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGravaLeitura.Size = New System.Drawing.Size(73, 53)
        Me.cmdGravaLeitura.TabIndex = 11
        Me.cmdGravaLeitura.Text = "&Salvar Leitura"
        Me.cmdGravaLeitura.UseVisualStyleBackColor = True
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.txtNome)
        Me._fmeAux_0.Controls.Add(Me.txtTA)
        Me._fmeAux_0.Controls.Add(Me.txt_Descricao_Classe_Consumo)
        Me._fmeAux_0.Controls.Add(Me.txtConta)
        Me._fmeAux_0.Controls.Add(Me.txtLivro)
        Me._fmeAux_0.Controls.Add(Me.txtZona)
        Me._fmeAux_0.Controls.Add(Me.txtMesAno)
        Me._fmeAux_0.Controls.Add(Me._lblAux_0)
        Me._fmeAux_0.Controls.Add(Me._lblAux_1)
        Me._fmeAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(3, 60)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(959, 61)
        Me._fmeAux_0.TabIndex = 0
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Dados"
        '
        'txtNome
        '
        Me.txtNome.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtNome.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtNome.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNome.Location = New System.Drawing.Point(195, 13)
        Me.txtNome.MaxLength = 0
        Me.txtNome.Multiline = True
        Me.txtNome.Name = "txtNome"
        Me.txtNome.ReadOnly = True
        Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNome.Size = New System.Drawing.Size(711, 29)
        Me.txtNome.TabIndex = 6
        Me.txtNome.TabStop = False
        Me.txtNome.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTA
        '
        Me.txtTA.AcceptsReturn = True
        Me.txtTA.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtTA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTA.Location = New System.Drawing.Point(905, 13)
        Me.txtTA.MaxLength = 0
        Me.txtTA.Multiline = True
        Me.txtTA.Name = "txtTA"
        Me.txtTA.ReadOnly = True
        Me.txtTA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTA.Size = New System.Drawing.Size(49, 29)
        Me.txtTA.TabIndex = 7
        Me.txtTA.TabStop = False
        Me.txtTA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Descricao_Classe_Consumo
        '
        Me.txt_Descricao_Classe_Consumo.AcceptsReturn = True
        Me.txt_Descricao_Classe_Consumo.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Descricao_Classe_Consumo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_Descricao_Classe_Consumo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Descricao_Classe_Consumo.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Descricao_Classe_Consumo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Descricao_Classe_Consumo.Location = New System.Drawing.Point(195, 41)
        Me.txt_Descricao_Classe_Consumo.MaxLength = 0
        Me.txt_Descricao_Classe_Consumo.Multiline = True
        Me.txt_Descricao_Classe_Consumo.Name = "txt_Descricao_Classe_Consumo"
        Me.txt_Descricao_Classe_Consumo.ReadOnly = True
        Me.txt_Descricao_Classe_Consumo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Descricao_Classe_Consumo.Size = New System.Drawing.Size(759, 17)
        Me.txt_Descricao_Classe_Consumo.TabIndex = 8
        Me.txt_Descricao_Classe_Consumo.TabStop = False
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(139, 36)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(49, 24)
        Me.txtConta.TabIndex = 5
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(112, 36)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(25, 24)
        Me.txtLivro.TabIndex = 4
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(77, 36)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(33, 24)
        Me.txtZona.TabIndex = 3
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMesAno
        '
        Me.txtMesAno.AcceptsReturn = True
        Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
        Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMesAno.Location = New System.Drawing.Point(77, 13)
        Me.txtMesAno.MaxLength = 7
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMesAno.Size = New System.Drawing.Size(111, 24)
        Me.txtMesAno.TabIndex = 1
        Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(4, 17)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(65, 17)
        Me._lblAux_0.TabIndex = 0
        Me._lblAux_0.Text = "Mês/Ano:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(4, 40)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(89, 17)
        Me._lblAux_1.TabIndex = 2
        Me._lblAux_1.Text = "Identificação:"
        '
        '_fmeAux_8
        '
        Me._fmeAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_8.Controls.Add(Me._fmeAux_10)
        Me._fmeAux_8.Controls.Add(Me._fmeAux_9)
        Me._fmeAux_8.Controls.Add(Me.txt_Msg_Periodo_Teste)
        Me._fmeAux_8.Controls.Add(Me.txtDemContr_Anterior_fp)
        Me._fmeAux_8.Controls.Add(Me.txtDemContr_Anterior_p)
        Me._fmeAux_8.Controls.Add(Me.txt_Periodo_Teste)
        Me._fmeAux_8.Controls.Add(Me.mhgDados)
        Me._fmeAux_8.Controls.Add(Me.txtBaseTributacao)
        Me._fmeAux_8.Controls.Add(Me._lblAux_50)
        Me._fmeAux_8.Controls.Add(Me._lblAux_49)
        Me._fmeAux_8.Controls.Add(Me._lblAux_48)
        Me._fmeAux_8.Controls.Add(Me._lblAux_22)
        Me._fmeAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_8, CType(8, Short))
        Me._fmeAux_8.Location = New System.Drawing.Point(2, 461)
        Me._fmeAux_8.Name = "_fmeAux_8"
        Me._fmeAux_8.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_8.Size = New System.Drawing.Size(959, 141)
        Me._fmeAux_8.TabIndex = 5
        Me._fmeAux_8.TabStop = False
        '
        '_fmeAux_10
        '
        Me._fmeAux_10.Controls.Add(Me.optTarifa)
        Me._fmeAux_10.Controls.Add(Me.optZLC)
        Me._fmeAux_10.Controls.Add(Me.optNome)
        Me._fmeAux_10.Location = New System.Drawing.Point(620, 95)
        Me._fmeAux_10.Name = "_fmeAux_10"
        Me._fmeAux_10.Size = New System.Drawing.Size(336, 33)
        Me._fmeAux_10.TabIndex = 11
        Me._fmeAux_10.TabStop = False
        '
        'optTarifa
        '
        Me.optTarifa.AutoSize = True
        Me.optTarifa.BackColor = System.Drawing.SystemColors.Control
        Me.optTarifa.Checked = True
        Me.optTarifa.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTarifa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTarifa.Location = New System.Drawing.Point(213, 10)
        Me.optTarifa.Name = "optTarifa"
        Me.optTarifa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTarifa.Size = New System.Drawing.Size(119, 21)
        Me.optTarifa.TabIndex = 2
        Me.optTarifa.TabStop = True
        Me.optTarifa.Text = "Grupo Tarifário"
        Me.optTarifa.UseVisualStyleBackColor = True
        '
        'optZLC
        '
        Me.optZLC.AutoSize = True
        Me.optZLC.BackColor = System.Drawing.SystemColors.Control
        Me.optZLC.Cursor = System.Windows.Forms.Cursors.Default
        Me.optZLC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optZLC.Location = New System.Drawing.Point(19, 9)
        Me.optZLC.Name = "optZLC"
        Me.optZLC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optZLC.Size = New System.Drawing.Size(150, 21)
        Me.optZLC.TabIndex = 0
        Me.optZLC.Text = "Zona, Livro e Conta"
        Me.optZLC.UseVisualStyleBackColor = True
        '
        'optNome
        '
        Me.optNome.AutoSize = True
        Me.optNome.BackColor = System.Drawing.SystemColors.Control
        Me.optNome.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNome.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNome.Location = New System.Drawing.Point(148, 10)
        Me.optNome.Name = "optNome"
        Me.optNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNome.Size = New System.Drawing.Size(65, 21)
        Me.optNome.TabIndex = 1
        Me.optNome.Text = "Nome"
        Me.optNome.UseVisualStyleBackColor = True
        '
        '_fmeAux_9
        '
        Me._fmeAux_9.Controls.Add(Me.opbLigados)
        Me._fmeAux_9.Controls.Add(Me.opbDesligados)
        Me._fmeAux_9.Controls.Add(Me.opbTodos)
        Me._fmeAux_9.Location = New System.Drawing.Point(305, 95)
        Me._fmeAux_9.Name = "_fmeAux_9"
        Me._fmeAux_9.Size = New System.Drawing.Size(316, 33)
        Me._fmeAux_9.TabIndex = 10
        Me._fmeAux_9.TabStop = False
        '
        'opbLigados
        '
        Me.opbLigados.AutoSize = True
        Me.opbLigados.BackColor = System.Drawing.SystemColors.Control
        Me.opbLigados.Checked = True
        Me.opbLigados.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbLigados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbLigados.Location = New System.Drawing.Point(12, 10)
        Me.opbLigados.Name = "opbLigados"
        Me.opbLigados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbLigados.Size = New System.Drawing.Size(75, 21)
        Me.opbLigados.TabIndex = 0
        Me.opbLigados.TabStop = True
        Me.opbLigados.Text = "Ligados"
        Me.opbLigados.UseVisualStyleBackColor = True
        '
        'opbDesligados
        '
        Me.opbDesligados.AutoSize = True
        Me.opbDesligados.BackColor = System.Drawing.SystemColors.Control
        Me.opbDesligados.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbDesligados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbDesligados.Location = New System.Drawing.Point(108, 10)
        Me.opbDesligados.Name = "opbDesligados"
        Me.opbDesligados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbDesligados.Size = New System.Drawing.Size(93, 21)
        Me.opbDesligados.TabIndex = 1
        Me.opbDesligados.Text = "Desligados"
        Me.opbDesligados.UseVisualStyleBackColor = True
        '
        'opbTodos
        '
        Me.opbTodos.AutoSize = True
        Me.opbTodos.BackColor = System.Drawing.SystemColors.Control
        Me.opbTodos.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbTodos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbTodos.Location = New System.Drawing.Point(219, 10)
        Me.opbTodos.Name = "opbTodos"
        Me.opbTodos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbTodos.Size = New System.Drawing.Size(67, 21)
        Me.opbTodos.TabIndex = 2
        Me.opbTodos.Text = "Todos"
        Me.opbTodos.UseVisualStyleBackColor = True
        '
        'txt_Msg_Periodo_Teste
        '
        Me.txt_Msg_Periodo_Teste.AcceptsReturn = True
        Me.txt_Msg_Periodo_Teste.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Msg_Periodo_Teste.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Msg_Periodo_Teste.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Msg_Periodo_Teste.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Msg_Periodo_Teste.Location = New System.Drawing.Point(87, 92)
        Me.txt_Msg_Periodo_Teste.MaxLength = 0
        Me.txt_Msg_Periodo_Teste.Name = "txt_Msg_Periodo_Teste"
        Me.txt_Msg_Periodo_Teste.ReadOnly = True
        Me.txt_Msg_Periodo_Teste.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Msg_Periodo_Teste.Size = New System.Drawing.Size(214, 24)
        Me.txt_Msg_Periodo_Teste.TabIndex = 8
        Me.txt_Msg_Periodo_Teste.TabStop = False
        Me.txt_Msg_Periodo_Teste.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDemContr_Anterior_fp
        '
        Me.txtDemContr_Anterior_fp.AcceptsReturn = True
        Me.txtDemContr_Anterior_fp.BackColor = System.Drawing.SystemColors.Control
        Me.txtDemContr_Anterior_fp.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDemContr_Anterior_fp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDemContr_Anterior_fp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDemContr_Anterior_fp.Location = New System.Drawing.Point(195, 64)
        Me.txtDemContr_Anterior_fp.MaxLength = 0
        Me.txtDemContr_Anterior_fp.Name = "txtDemContr_Anterior_fp"
        Me.txtDemContr_Anterior_fp.ReadOnly = True
        Me.txtDemContr_Anterior_fp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDemContr_Anterior_fp.Size = New System.Drawing.Size(105, 24)
        Me.txtDemContr_Anterior_fp.TabIndex = 6
        Me.txtDemContr_Anterior_fp.TabStop = False
        Me.txtDemContr_Anterior_fp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDemContr_Anterior_p
        '
        Me.txtDemContr_Anterior_p.AcceptsReturn = True
        Me.txtDemContr_Anterior_p.BackColor = System.Drawing.SystemColors.Control
        Me.txtDemContr_Anterior_p.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDemContr_Anterior_p.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDemContr_Anterior_p.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDemContr_Anterior_p.Location = New System.Drawing.Point(87, 64)
        Me.txtDemContr_Anterior_p.MaxLength = 0
        Me.txtDemContr_Anterior_p.Name = "txtDemContr_Anterior_p"
        Me.txtDemContr_Anterior_p.ReadOnly = True
        Me.txtDemContr_Anterior_p.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDemContr_Anterior_p.Size = New System.Drawing.Size(105, 24)
        Me.txtDemContr_Anterior_p.TabIndex = 5
        Me.txtDemContr_Anterior_p.TabStop = False
        Me.txtDemContr_Anterior_p.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Periodo_Teste
        '
        Me.txt_Periodo_Teste.AcceptsReturn = True
        Me.txt_Periodo_Teste.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Periodo_Teste.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Periodo_Teste.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Periodo_Teste.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Periodo_Teste.Location = New System.Drawing.Point(87, 37)
        Me.txt_Periodo_Teste.MaxLength = 0
        Me.txt_Periodo_Teste.Name = "txt_Periodo_Teste"
        Me.txt_Periodo_Teste.ReadOnly = True
        Me.txt_Periodo_Teste.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Periodo_Teste.Size = New System.Drawing.Size(214, 24)
        Me.txt_Periodo_Teste.TabIndex = 3
        Me.txt_Periodo_Teste.TabStop = False
        Me.txt_Periodo_Teste.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'mhgDados
        '
        Me.mhgDados.Location = New System.Drawing.Point(305, 8)
        Me.mhgDados.Name = "mhgDados"
        Me.mhgDados.OcxState = CType(resources.GetObject("mhgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mhgDados.Size = New System.Drawing.Size(1017, 137)
        Me.mhgDados.TabIndex = 9
        '
        'txtBaseTributacao
        '
        Me.txtBaseTributacao.AcceptsReturn = True
        Me.txtBaseTributacao.BackColor = System.Drawing.SystemColors.Control
        Me.txtBaseTributacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBaseTributacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBaseTributacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBaseTributacao.Location = New System.Drawing.Point(87, 10)
        Me.txtBaseTributacao.MaxLength = 0
        Me.txtBaseTributacao.Name = "txtBaseTributacao"
        Me.txtBaseTributacao.ReadOnly = True
        Me.txtBaseTributacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBaseTributacao.Size = New System.Drawing.Size(214, 24)
        Me.txtBaseTributacao.TabIndex = 1
        Me.txtBaseTributacao.TabStop = False
        Me.txtBaseTributacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_50
        '
        Me._lblAux_50.AutoSize = True
        Me._lblAux_50.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_50.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_50.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_50, CType(50, Short))
        Me._lblAux_50.Location = New System.Drawing.Point(4, 96)
        Me._lblAux_50.Name = "_lblAux_50"
        Me._lblAux_50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_50.Size = New System.Drawing.Size(82, 17)
        Me._lblAux_50.TabIndex = 7
        Me._lblAux_50.Text = "Importante:"
        '
        '_lblAux_49
        '
        Me._lblAux_49.AutoSize = True
        Me._lblAux_49.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_49.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_49.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_49, CType(49, Short))
        Me._lblAux_49.Location = New System.Drawing.Point(4, 68)
        Me._lblAux_49.Name = "_lblAux_49"
        Me._lblAux_49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_49.Size = New System.Drawing.Size(85, 17)
        Me._lblAux_49.TabIndex = 4
        Me._lblAux_49.Text = "Contr.Dem.:"
        '
        '_lblAux_48
        '
        Me._lblAux_48.AutoSize = True
        Me._lblAux_48.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_48.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_48.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_48, CType(48, Short))
        Me._lblAux_48.Location = New System.Drawing.Point(4, 41)
        Me._lblAux_48.Name = "_lblAux_48"
        Me._lblAux_48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_48.Size = New System.Drawing.Size(96, 17)
        Me._lblAux_48.TabIndex = 2
        Me._lblAux_48.Text = "Período Teste:"
        '
        '_lblAux_22
        '
        Me._lblAux_22.AutoSize = True
        Me._lblAux_22.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_22, CType(22, Short))
        Me._lblAux_22.Location = New System.Drawing.Point(4, 14)
        Me._lblAux_22.Name = "_lblAux_22"
        Me._lblAux_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_22.Size = New System.Drawing.Size(110, 17)
        Me._lblAux_22.TabIndex = 0
        Me._lblAux_22.Text = "Base Tributação:"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatus.Location = New System.Drawing.Point(2, 605)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(959, 20)
        Me.lblStatus.TabIndex = 6
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmFatGrupoA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdFechar
        Me.ClientSize = New System.Drawing.Size(964, 633)
        Me.Controls.Add(Me._fmeAux_11)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me.cmdPercLivres)
        Me.Controls.Add(Me.cmdPrecoMedio)
        Me.Controls.Add(Me.cmdCobDev)
        Me.Controls.Add(Me.cmdImpFaturas)
        Me.Controls.Add(Me._fmeAux_7)
        Me.Controls.Add(Me._fmeAux_2)
        Me.Controls.Add(Me.cmdCalcular)
        Me.Controls.Add(Me.cmdGravarFatura)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdGravaLeitura)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me._fmeAux_8)
        Me.Controls.Add(Me.lblStatus)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(62, 40)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(982, 680)
        Me.MinimumSize = New System.Drawing.Size(982, 662)
        Me.Name = "frmFatGrupoA"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Faturamento Grupo A"
        Me._fmeAux_11.ResumeLayout(False)
        Me._fmeAux_11.PerformLayout()
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_1.PerformLayout()
        Me._fmeAux_7.ResumeLayout(False)
        Me._fmeAux_7.PerformLayout()
        CType(Me.grid_fatura, System.ComponentModel.ISupportInitialize).EndInit()
        Me._fmeAux_2.ResumeLayout(False)
        Me.sstLeituras.ResumeLayout(False)
        Me._sstLeituras_TabPage0.ResumeLayout(False)
        Me._fmeAux_3.ResumeLayout(False)
        Me._fmeAux_3.PerformLayout()
        Me._sstLeituras_TabPage1.ResumeLayout(False)
        Me._fmeAux_4.ResumeLayout(False)
        Me._fmeAux_4.PerformLayout()
        Me._sstLeituras_TabPage2.ResumeLayout(False)
        Me._fmeAux_5.ResumeLayout(False)
        Me._fmeAux_5.PerformLayout()
        Me._sstLeituras_TabPage3.ResumeLayout(False)
        Me._fmeAux_6.ResumeLayout(False)
        Me._fmeAux_6.PerformLayout()
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        Me._fmeAux_8.ResumeLayout(False)
        Me._fmeAux_8.PerformLayout()
        Me._fmeAux_10.ResumeLayout(False)
        Me._fmeAux_10.PerformLayout()
        Me._fmeAux_9.ResumeLayout(False)
        Me._fmeAux_9.PerformLayout()
        CType(Me.mhgDados, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
