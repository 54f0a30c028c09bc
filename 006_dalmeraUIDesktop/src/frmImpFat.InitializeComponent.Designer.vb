Partial Class frmImpFat
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImpFat))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmbKWh = New System.Windows.Forms.ComboBox
		Me.FrameBan = New System.Windows.Forms.GroupBox
		Me.OptGrupoBan = New System.Windows.Forms.CheckBox
		Me.cmbBancos = New System.Windows.Forms.ComboBox
		Me.FrameFat = New System.Windows.Forms.GroupBox
		Me.OptPeriodo = New System.Windows.Forms.RadioButton
		Me.OptUniFat = New System.Windows.Forms.RadioButton
		Me.OptVariasFat = New System.Windows.Forms.RadioButton
		Me.FrameFatUni = New System.Windows.Forms.GroupBox
		Me.txtNumFat = New System.Windows.Forms.TextBox
		Me.cmdProcFat = New System.Windows.Forms.Button
		Me.Label5 = New System.Windows.Forms.Label
		Me.FrameFatFaixa = New System.Windows.Forms.GroupBox
		Me.txtFatIni = New System.Windows.Forms.TextBox
		Me.txtFatFinal = New System.Windows.Forms.TextBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.FrameMesAno = New System.Windows.Forms.GroupBox
		Me.txtPeriodoIni = New System.Windows.Forms.TextBox
		Me.txtPeriodoFin = New System.Windows.Forms.TextBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.FrameMesanoBase = New System.Windows.Forms.GroupBox
		Me.txtMesano = New System.Windows.Forms.TextBox
		Me.Label11 = New System.Windows.Forms.Label
		Me.FrameFase = New System.Windows.Forms.GroupBox
		Me.cmbFase = New System.Windows.Forms.ComboBox
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.chkTodos = New System.Windows.Forms.CheckBox
		Me.LvClasses = New System.Windows.Forms.ListView
		Me.FrameGrupo = New System.Windows.Forms.GroupBox
		Me.chkGrupoB = New System.Windows.Forms.CheckBox
		Me.chkGrupoA = New System.Windows.Forms.CheckBox
		Me.FrameKWh = New System.Windows.Forms.GroupBox
		Me.OptKWhF = New System.Windows.Forms.RadioButton
		Me.OptKWhC = New System.Windows.Forms.RadioButton
		Me.lblKWh = New System.Windows.Forms.Label
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.chkSimples = New System.Windows.Forms.CheckBox
		Me.FrameAnaSin = New System.Windows.Forms.GroupBox
		Me.OptAnal = New System.Windows.Forms.RadioButton
		Me.OptSin = New System.Windows.Forms.RadioButton
		Me.FrameTitulos = New System.Windows.Forms.GroupBox
		Me.OptVencer = New System.Windows.Forms.RadioButton
		Me.OptVencidos = New System.Windows.Forms.RadioButton
		Me.FrameVenc = New System.Windows.Forms.GroupBox
		Me.chkVencimento = New System.Windows.Forms.CheckBox
		Me.cmbDias = New System.Windows.Forms.ComboBox
		Me.lblDias = New System.Windows.Forms.Label
		Me.Frame6 = New System.Windows.Forms.GroupBox
		Me.FrameOrdem = New System.Windows.Forms.GroupBox
		Me.OpOrNome = New System.Windows.Forms.RadioButton
		Me.OpOrpag = New System.Windows.Forms.RadioButton
		Me.OpOrVenc = New System.Windows.Forms.RadioButton
		Me.OpOrfat = New System.Windows.Forms.RadioButton
		Me.FrameAGrupa = New System.Windows.Forms.GroupBox
		Me.OptAGIdent = New System.Windows.Forms.RadioButton
		Me.OptAGvenc = New System.Windows.Forms.RadioButton
		Me.OptAGpag = New System.Windows.Forms.RadioButton
		Me.fgridFiltroDT = New AxMSFlexGridLib.AxMSFlexGrid
		Me.fgridFiltro = New AxMSFlexGridLib.AxMSFlexGrid
		Me.cmdVisual = New System.Windows.Forms.Button
		Me.FrameConsum = New System.Windows.Forms.GroupBox
		Me.OptGrupoCli = New System.Windows.Forms.CheckBox
		Me.cmdProcConsID = New System.Windows.Forms.Button
		Me.txtConsID = New System.Windows.Forms.TextBox
		Me.txtNome = New System.Windows.Forms.TextBox
		Me.Label9 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.FrameClasse = New System.Windows.Forms.GroupBox
		Me.cmbClasse = New System.Windows.Forms.ComboBox
		Me.OptGrupoClas = New System.Windows.Forms.CheckBox
		Me.lblClasse = New System.Windows.Forms.Label
		Me.FrameUC = New System.Windows.Forms.GroupBox
		Me.cmbCidade = New System.Windows.Forms.ComboBox
		Me.cmdProcZLC = New System.Windows.Forms.Button
		Me.txtUCsol = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.lblIdentUC = New System.Windows.Forms.Label
		Me.info = New System.Windows.Forms.Label
		Me.imgLogo = New System.Windows.Forms.PictureBox
		Me.ProgressBarReaviso = New System.Windows.Forms.ProgressBar
		Me.lblInfoReaviso = New System.Windows.Forms.Label
		Me.lblPercReaviso = New System.Windows.Forms.Label
		Me.FrameBan.SuspendLayout()
		Me.FrameFat.SuspendLayout()
		Me.FrameFatUni.SuspendLayout()
		Me.FrameFatFaixa.SuspendLayout()
		Me.FrameMesAno.SuspendLayout()
		Me.FrameMesanoBase.SuspendLayout()
		Me.FrameFase.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.FrameGrupo.SuspendLayout()
		Me.FrameKWh.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.FrameAnaSin.SuspendLayout()
		Me.FrameTitulos.SuspendLayout()
		Me.FrameVenc.SuspendLayout()
		Me.Frame6.SuspendLayout()
		Me.FrameOrdem.SuspendLayout()
		Me.FrameAGrupa.SuspendLayout()
		CType(Me.fgridFiltroDT, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.fgridFiltro, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FrameConsum.SuspendLayout()
		Me.FrameClasse.SuspendLayout()
		Me.FrameUC.SuspendLayout()
		CType(Me.imgLogo, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmbKWh
		'
		Me.cmbKWh.BackColor = System.Drawing.SystemColors.Window
		Me.cmbKWh.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbKWh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbKWh.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbKWh.Items.AddRange(New Object() {"0 a 30", "31 a 50", "51 a 100", "101 a 150", "151 a 160", "161 a 200", "201 a 300", "301 a 400", "401 a 500", "501 a 1000", "NORMAL", ">1000"})
		Me.cmbKWh.Location = New System.Drawing.Point(48, 16)
		Me.cmbKWh.Name = "cmbKWh"
		Me.cmbKWh.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbKWh.Size = New System.Drawing.Size(129, 21)
		Me.cmbKWh.TabIndex = 61
		Me.ToolTip1.SetToolTip(Me.cmbKWh, "digite: XXX a YYY ou > XXX ou XXX")
		'
		'FrameBan
		'
		Me.FrameBan.BackColor = System.Drawing.SystemColors.Control
		Me.FrameBan.Controls.Add(Me.OptGrupoBan)
		Me.FrameBan.Controls.Add(Me.cmbBancos)
		Me.FrameBan.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.FrameBan.Location = New System.Drawing.Point(8, 112)
		Me.FrameBan.Name = "FrameBan"
		Me.FrameBan.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameBan.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameBan.Size = New System.Drawing.Size(353, 49)
		Me.FrameBan.TabIndex = 11
		Me.FrameBan.TabStop = False
		Me.FrameBan.Text = "Bancos"
		'
		'OptGrupoBan
		'
		Me.OptGrupoBan.BackColor = System.Drawing.SystemColors.Control
		Me.OptGrupoBan.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptGrupoBan.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptGrupoBan.Location = New System.Drawing.Point(288, 16)
		Me.OptGrupoBan.Name = "OptGrupoBan"
		Me.OptGrupoBan.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptGrupoBan.Size = New System.Drawing.Size(62, 21)
		Me.OptGrupoBan.TabIndex = 16
		Me.OptGrupoBan.Text = "Agrupar"
		Me.OptGrupoBan.UseVisualStyleBackColor = False
		'
		'cmbBancos
		'
		Me.cmbBancos.BackColor = System.Drawing.SystemColors.Window
		Me.cmbBancos.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbBancos.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbBancos.Location = New System.Drawing.Point(8, 16)
		Me.cmbBancos.Name = "cmbBancos"
		Me.cmbBancos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbBancos.Size = New System.Drawing.Size(273, 21)
		Me.cmbBancos.TabIndex = 12
		'
		'FrameFat
		'
		Me.FrameFat.BackColor = System.Drawing.SystemColors.Control
		Me.FrameFat.Controls.Add(Me.OptPeriodo)
		Me.FrameFat.Controls.Add(Me.OptUniFat)
		Me.FrameFat.Controls.Add(Me.OptVariasFat)
		Me.FrameFat.Controls.Add(Me.FrameFatUni)
		Me.FrameFat.Controls.Add(Me.FrameFatFaixa)
		Me.FrameFat.Controls.Add(Me.FrameMesAno)
		Me.FrameFat.Controls.Add(Me.FrameMesanoBase)
		Me.FrameFat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.FrameFat.Location = New System.Drawing.Point(8, 8)
		Me.FrameFat.Name = "FrameFat"
		Me.FrameFat.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameFat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameFat.Size = New System.Drawing.Size(288, 97)
		Me.FrameFat.TabIndex = 0
		Me.FrameFat.TabStop = False
		Me.FrameFat.Text = " Seleção de Faturas "
		'
		'OptPeriodo
		'
		Me.OptPeriodo.BackColor = System.Drawing.SystemColors.Control
		Me.OptPeriodo.Checked = True
		Me.OptPeriodo.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptPeriodo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptPeriodo.Location = New System.Drawing.Point(16, 19)
		Me.OptPeriodo.Name = "OptPeriodo"
		Me.OptPeriodo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptPeriodo.Size = New System.Drawing.Size(98, 16)
		Me.OptPeriodo.TabIndex = 3
		Me.OptPeriodo.TabStop = True
		Me.OptPeriodo.Text = "Por Período"
		Me.OptPeriodo.UseVisualStyleBackColor = False
		'
		'OptUniFat
		'
		Me.OptUniFat.BackColor = System.Drawing.SystemColors.Control
		Me.OptUniFat.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptUniFat.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptUniFat.Location = New System.Drawing.Point(16, 40)
		Me.OptUniFat.Name = "OptUniFat"
		Me.OptUniFat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptUniFat.Size = New System.Drawing.Size(84, 16)
		Me.OptUniFat.TabIndex = 2
		Me.OptUniFat.TabStop = True
		Me.OptUniFat.Text = "Por Fatura"
		Me.OptUniFat.UseVisualStyleBackColor = False
		Me.OptUniFat.Visible = False
		'
		'OptVariasFat
		'
		Me.OptVariasFat.BackColor = System.Drawing.SystemColors.Control
		Me.OptVariasFat.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptVariasFat.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptVariasFat.Location = New System.Drawing.Point(16, 64)
		Me.OptVariasFat.Name = "OptVariasFat"
		Me.OptVariasFat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptVariasFat.Size = New System.Drawing.Size(117, 17)
		Me.OptVariasFat.TabIndex = 1
		Me.OptVariasFat.TabStop = True
		Me.OptVariasFat.Text = "Por Faixa Fatura"
		Me.OptVariasFat.UseVisualStyleBackColor = False
		Me.OptVariasFat.Visible = False
		'
		'FrameFatUni
		'
		Me.FrameFatUni.BackColor = System.Drawing.SystemColors.Control
		Me.FrameFatUni.Controls.Add(Me.txtNumFat)
		Me.FrameFatUni.Controls.Add(Me.cmdProcFat)
		Me.FrameFatUni.Controls.Add(Me.Label5)
		Me.FrameFatUni.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FrameFatUni.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FrameFatUni.Location = New System.Drawing.Point(152, 8)
		Me.FrameFatUni.Name = "FrameFatUni"
		Me.FrameFatUni.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameFatUni.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameFatUni.Size = New System.Drawing.Size(127, 81)
		Me.FrameFatUni.TabIndex = 46
		Me.FrameFatUni.TabStop = False
		Me.FrameFatUni.Visible = False
		'
		'txtNumFat
		'
		Me.txtNumFat.AcceptsReturn = True
		Me.txtNumFat.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumFat.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumFat.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNumFat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumFat.Location = New System.Drawing.Point(24, 32)
		Me.txtNumFat.MaxLength = 15
		Me.txtNumFat.Name = "txtNumFat"
		Me.txtNumFat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumFat.Size = New System.Drawing.Size(81, 21)
		Me.txtNumFat.TabIndex = 48
		'
		'cmdProcFat
		'
		Me.cmdProcFat.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProcFat.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProcFat.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdProcFat.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProcFat.Location = New System.Drawing.Point(72, 56)
		Me.cmdProcFat.Name = "cmdProcFat"
		Me.cmdProcFat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProcFat.Size = New System.Drawing.Size(34, 16)
		Me.cmdProcFat.TabIndex = 47
		Me.cmdProcFat.TabStop = False
		Me.cmdProcFat.Text = ". . ."
		Me.cmdProcFat.UseVisualStyleBackColor = False
		Me.cmdProcFat.Visible = False
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.Highlight
		Me.Label5.Location = New System.Drawing.Point(8, 16)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(43, 15)
		Me.Label5.TabIndex = 49
		Me.Label5.Text = "Fatura"
		Me.Label5.Visible = False
		'
		'FrameFatFaixa
		'
		Me.FrameFatFaixa.BackColor = System.Drawing.SystemColors.Control
		Me.FrameFatFaixa.Controls.Add(Me.txtFatIni)
		Me.FrameFatFaixa.Controls.Add(Me.txtFatFinal)
		Me.FrameFatFaixa.Controls.Add(Me.Label6)
		Me.FrameFatFaixa.Controls.Add(Me.Label7)
		Me.FrameFatFaixa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FrameFatFaixa.Location = New System.Drawing.Point(152, 8)
		Me.FrameFatFaixa.Name = "FrameFatFaixa"
		Me.FrameFatFaixa.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameFatFaixa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameFatFaixa.Size = New System.Drawing.Size(127, 81)
		Me.FrameFatFaixa.TabIndex = 41
		Me.FrameFatFaixa.TabStop = False
		Me.FrameFatFaixa.Text = "Mês e ano-Fatura"
		Me.FrameFatFaixa.Visible = False
		'
		'txtFatIni
		'
		Me.txtFatIni.AcceptsReturn = True
		Me.txtFatIni.BackColor = System.Drawing.SystemColors.Window
		Me.txtFatIni.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFatIni.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFatIni.Location = New System.Drawing.Point(48, 16)
		Me.txtFatIni.MaxLength = 15
		Me.txtFatIni.Name = "txtFatIni"
		Me.txtFatIni.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFatIni.Size = New System.Drawing.Size(74, 20)
		Me.txtFatIni.TabIndex = 43
		'
		'txtFatFinal
		'
		Me.txtFatFinal.AcceptsReturn = True
		Me.txtFatFinal.BackColor = System.Drawing.SystemColors.Window
		Me.txtFatFinal.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFatFinal.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFatFinal.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFatFinal.Location = New System.Drawing.Point(48, 48)
		Me.txtFatFinal.MaxLength = 15
		Me.txtFatFinal.Name = "txtFatFinal"
		Me.txtFatFinal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFatFinal.Size = New System.Drawing.Size(74, 21)
		Me.txtFatFinal.TabIndex = 42
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.Highlight
		Me.Label6.Location = New System.Drawing.Point(8, 16)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(34, 13)
		Me.Label6.TabIndex = 45
		Me.Label6.Text = "Inicial"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.SystemColors.Highlight
		Me.Label7.Location = New System.Drawing.Point(8, 48)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(29, 13)
		Me.Label7.TabIndex = 44
		Me.Label7.Text = "Final"
		'
		'FrameMesAno
		'
		Me.FrameMesAno.BackColor = System.Drawing.SystemColors.Control
		Me.FrameMesAno.Controls.Add(Me.txtPeriodoIni)
		Me.FrameMesAno.Controls.Add(Me.txtPeriodoFin)
		Me.FrameMesAno.Controls.Add(Me.Label8)
		Me.FrameMesAno.Controls.Add(Me.Label4)
		Me.FrameMesAno.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FrameMesAno.Location = New System.Drawing.Point(152, 8)
		Me.FrameMesAno.Name = "FrameMesAno"
		Me.FrameMesAno.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameMesAno.Size = New System.Drawing.Size(127, 81)
		Me.FrameMesAno.TabIndex = 50
		Me.FrameMesAno.TabStop = False
		Me.FrameMesAno.Text = "Datas"
		'
		'txtPeriodoIni
		'
		Me.txtPeriodoIni.AcceptsReturn = True
		Me.txtPeriodoIni.BackColor = System.Drawing.SystemColors.Window
		Me.txtPeriodoIni.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPeriodoIni.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPeriodoIni.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPeriodoIni.Location = New System.Drawing.Point(48, 16)
		Me.txtPeriodoIni.MaxLength = 15
		Me.txtPeriodoIni.Name = "txtPeriodoIni"
		Me.txtPeriodoIni.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPeriodoIni.Size = New System.Drawing.Size(73, 21)
		Me.txtPeriodoIni.TabIndex = 52
		'
		'txtPeriodoFin
		'
		Me.txtPeriodoFin.AcceptsReturn = True
		Me.txtPeriodoFin.BackColor = System.Drawing.SystemColors.Window
		Me.txtPeriodoFin.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPeriodoFin.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPeriodoFin.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPeriodoFin.Location = New System.Drawing.Point(48, 48)
		Me.txtPeriodoFin.MaxLength = 15
		Me.txtPeriodoFin.Name = "txtPeriodoFin"
		Me.txtPeriodoFin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPeriodoFin.Size = New System.Drawing.Size(73, 21)
		Me.txtPeriodoFin.TabIndex = 51
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.ForeColor = System.Drawing.SystemColors.Highlight
		Me.Label8.Location = New System.Drawing.Point(8, 48)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(29, 13)
		Me.Label8.TabIndex = 53
		Me.Label8.Text = "Final"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.Highlight
		Me.Label4.Location = New System.Drawing.Point(8, 16)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(34, 13)
		Me.Label4.TabIndex = 54
		Me.Label4.Text = "Inicial"
		'
		'FrameMesanoBase
		'
		Me.FrameMesanoBase.BackColor = System.Drawing.SystemColors.Control
		Me.FrameMesanoBase.Controls.Add(Me.txtMesano)
		Me.FrameMesanoBase.Controls.Add(Me.Label11)
		Me.FrameMesanoBase.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FrameMesanoBase.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FrameMesanoBase.Location = New System.Drawing.Point(152, 8)
		Me.FrameMesanoBase.Name = "FrameMesanoBase"
		Me.FrameMesanoBase.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameMesanoBase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameMesanoBase.Size = New System.Drawing.Size(127, 81)
		Me.FrameMesanoBase.TabIndex = 66
		Me.FrameMesanoBase.TabStop = False
		'
		'txtMesano
		'
		Me.txtMesano.AcceptsReturn = True
		Me.txtMesano.BackColor = System.Drawing.SystemColors.Window
		Me.txtMesano.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMesano.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMesano.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMesano.Location = New System.Drawing.Point(24, 32)
		Me.txtMesano.MaxLength = 15
		Me.txtMesano.Name = "txtMesano"
		Me.txtMesano.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMesano.Size = New System.Drawing.Size(81, 21)
		Me.txtMesano.TabIndex = 67
		'
		'Label11
		'
		Me.Label11.AutoSize = True
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.ForeColor = System.Drawing.SystemColors.Highlight
		Me.Label11.Location = New System.Drawing.Point(24, 16)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(87, 15)
		Me.Label11.TabIndex = 68
		Me.Label11.Text = "Mês/Ano base"
		'
		'FrameFase
		'
		Me.FrameFase.BackColor = System.Drawing.SystemColors.Control
		Me.FrameFase.Controls.Add(Me.cmbFase)
		Me.FrameFase.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.FrameFase.Location = New System.Drawing.Point(136, 200)
		Me.FrameFase.Name = "FrameFase"
		Me.FrameFase.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameFase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameFase.Size = New System.Drawing.Size(89, 41)
		Me.FrameFase.TabIndex = 76
		Me.FrameFase.TabStop = False
		Me.FrameFase.Text = "Fase"
		'
		'cmbFase
		'
		Me.cmbFase.BackColor = System.Drawing.SystemColors.Window
		Me.cmbFase.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbFase.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbFase.Items.AddRange(New Object() {"Todas", "M", "B", "T"})
		Me.cmbFase.Location = New System.Drawing.Point(8, 16)
		Me.cmbFase.Name = "cmbFase"
		Me.cmbFase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbFase.Size = New System.Drawing.Size(73, 21)
		Me.cmbFase.TabIndex = 77
		Me.cmbFase.Text = "Todas"
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.chkTodos)
		Me.Frame3.Controls.Add(Me.LvClasses)
		Me.Frame3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Frame3.Location = New System.Drawing.Point(368, 16)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(201, 225)
		Me.Frame3.TabIndex = 74
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "Seleção de classes"
		'
		'chkTodos
		'
		Me.chkTodos.AutoSize = True
		Me.chkTodos.Location = New System.Drawing.Point(9, 18)
		Me.chkTodos.Name = "chkTodos"
		Me.chkTodos.Size = New System.Drawing.Size(89, 17)
		Me.chkTodos.TabIndex = 76
		Me.chkTodos.Text = "Marca Todas"
		Me.chkTodos.UseVisualStyleBackColor = True
		'
		'LvClasses
		'
		Me.LvClasses.BackColor = System.Drawing.SystemColors.Window
		Me.LvClasses.CheckBoxes = True
		Me.LvClasses.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LvClasses.FullRowSelect = True
		Me.LvClasses.GridLines = True
		Me.LvClasses.HideSelection = False
		Me.LvClasses.LabelEdit = True
		Me.LvClasses.Location = New System.Drawing.Point(8, 44)
		Me.LvClasses.Name = "LvClasses"
		Me.LvClasses.Size = New System.Drawing.Size(185, 177)
		Me.LvClasses.TabIndex = 75
		Me.LvClasses.UseCompatibleStateImageBehavior = False
		Me.LvClasses.View = System.Windows.Forms.View.Details
		'
		'FrameGrupo
		'
		Me.FrameGrupo.BackColor = System.Drawing.SystemColors.Control
		Me.FrameGrupo.Controls.Add(Me.chkGrupoB)
		Me.FrameGrupo.Controls.Add(Me.chkGrupoA)
		Me.FrameGrupo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.FrameGrupo.Location = New System.Drawing.Point(512, 248)
		Me.FrameGrupo.Name = "FrameGrupo"
		Me.FrameGrupo.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameGrupo.Size = New System.Drawing.Size(57, 65)
		Me.FrameGrupo.TabIndex = 69
		Me.FrameGrupo.TabStop = False
		Me.FrameGrupo.Text = "Grupos"
		'
		'chkGrupoB
		'
		Me.chkGrupoB.BackColor = System.Drawing.SystemColors.Control
		Me.chkGrupoB.Checked = True
		Me.chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkGrupoB.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkGrupoB.Location = New System.Drawing.Point(16, 40)
		Me.chkGrupoB.Name = "chkGrupoB"
		Me.chkGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkGrupoB.Size = New System.Drawing.Size(33, 17)
		Me.chkGrupoB.TabIndex = 71
		Me.chkGrupoB.Text = "B"
		Me.chkGrupoB.UseVisualStyleBackColor = False
		'
		'chkGrupoA
		'
		Me.chkGrupoA.BackColor = System.Drawing.SystemColors.Control
		Me.chkGrupoA.Checked = True
		Me.chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkGrupoA.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkGrupoA.Location = New System.Drawing.Point(16, 16)
		Me.chkGrupoA.Name = "chkGrupoA"
		Me.chkGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkGrupoA.Size = New System.Drawing.Size(33, 17)
		Me.chkGrupoA.TabIndex = 70
		Me.chkGrupoA.Text = "A"
		Me.chkGrupoA.UseVisualStyleBackColor = False
		'
		'FrameKWh
		'
		Me.FrameKWh.BackColor = System.Drawing.SystemColors.Control
		Me.FrameKWh.Controls.Add(Me.OptKWhF)
		Me.FrameKWh.Controls.Add(Me.OptKWhC)
		Me.FrameKWh.Controls.Add(Me.cmbKWh)
		Me.FrameKWh.Controls.Add(Me.lblKWh)
		Me.FrameKWh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.FrameKWh.Location = New System.Drawing.Point(224, 304)
		Me.FrameKWh.Name = "FrameKWh"
		Me.FrameKWh.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameKWh.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameKWh.Size = New System.Drawing.Size(281, 49)
		Me.FrameKWh.TabIndex = 60
		Me.FrameKWh.TabStop = False
		Me.FrameKWh.Text = "Residencial Por KWh"
		'
		'OptKWhF
		'
		Me.OptKWhF.BackColor = System.Drawing.SystemColors.Control
		Me.OptKWhF.Checked = True
		Me.OptKWhF.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptKWhF.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptKWhF.Location = New System.Drawing.Point(192, 32)
		Me.OptKWhF.Name = "OptKWhF"
		Me.OptKWhF.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptKWhF.Size = New System.Drawing.Size(81, 17)
		Me.OptKWhF.TabIndex = 63
		Me.OptKWhF.TabStop = True
		Me.OptKWhF.Text = "Faturado"
		Me.OptKWhF.UseVisualStyleBackColor = False
		Me.OptKWhF.Visible = False
		'
		'OptKWhC
		'
		Me.OptKWhC.BackColor = System.Drawing.SystemColors.Control
		Me.OptKWhC.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptKWhC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptKWhC.Location = New System.Drawing.Point(192, 16)
		Me.OptKWhC.Name = "OptKWhC"
		Me.OptKWhC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptKWhC.Size = New System.Drawing.Size(83, 17)
		Me.OptKWhC.TabIndex = 62
		Me.OptKWhC.TabStop = True
		Me.OptKWhC.Text = "Consumido"
		Me.OptKWhC.UseVisualStyleBackColor = False
		Me.OptKWhC.Visible = False
		'
		'lblKWh
		'
		Me.lblKWh.AutoSize = True
		Me.lblKWh.BackColor = System.Drawing.SystemColors.Control
		Me.lblKWh.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblKWh.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblKWh.Location = New System.Drawing.Point(8, 16)
		Me.lblKWh.Name = "lblKWh"
		Me.lblKWh.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblKWh.Size = New System.Drawing.Size(31, 13)
		Me.lblKWh.TabIndex = 64
		Me.lblKWh.Text = "KWh"
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.chkSimples)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(136, 168)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(89, 33)
		Me.Frame1.TabIndex = 57
		Me.Frame1.TabStop = False
		'
		'chkSimples
		'
		Me.chkSimples.BackColor = System.Drawing.SystemColors.Control
		Me.chkSimples.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSimples.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSimples.Location = New System.Drawing.Point(8, 8)
		Me.chkSimples.Name = "chkSimples"
		Me.chkSimples.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSimples.Size = New System.Drawing.Size(65, 21)
		Me.chkSimples.TabIndex = 58
		Me.chkSimples.Text = "Simplif."
		Me.chkSimples.UseVisualStyleBackColor = False
		'
		'FrameAnaSin
		'
		Me.FrameAnaSin.BackColor = System.Drawing.SystemColors.Control
		Me.FrameAnaSin.Controls.Add(Me.OptAnal)
		Me.FrameAnaSin.Controls.Add(Me.OptSin)
		Me.FrameAnaSin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.FrameAnaSin.Location = New System.Drawing.Point(8, 168)
		Me.FrameAnaSin.Name = "FrameAnaSin"
		Me.FrameAnaSin.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameAnaSin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameAnaSin.Size = New System.Drawing.Size(83, 73)
		Me.FrameAnaSin.TabIndex = 8
		Me.FrameAnaSin.TabStop = False
		'
		'OptAnal
		'
		Me.OptAnal.BackColor = System.Drawing.SystemColors.Control
		Me.OptAnal.Checked = True
		Me.OptAnal.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptAnal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptAnal.Location = New System.Drawing.Point(8, 16)
		Me.OptAnal.Name = "OptAnal"
		Me.OptAnal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptAnal.Size = New System.Drawing.Size(69, 18)
		Me.OptAnal.TabIndex = 56
		Me.OptAnal.TabStop = True
		Me.OptAnal.Text = "Analítico"
		Me.OptAnal.UseVisualStyleBackColor = False
		'
		'OptSin
		'
		Me.OptSin.BackColor = System.Drawing.SystemColors.Control
		Me.OptSin.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptSin.Enabled = False
		Me.OptSin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptSin.Location = New System.Drawing.Point(8, 40)
		Me.OptSin.Name = "OptSin"
		Me.OptSin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptSin.Size = New System.Drawing.Size(67, 17)
		Me.OptSin.TabIndex = 55
		Me.OptSin.TabStop = True
		Me.OptSin.Text = "Sintético"
		Me.OptSin.UseVisualStyleBackColor = False
		'
		'FrameTitulos
		'
		Me.FrameTitulos.BackColor = System.Drawing.SystemColors.Control
		Me.FrameTitulos.Controls.Add(Me.OptVencer)
		Me.FrameTitulos.Controls.Add(Me.OptVencidos)
		Me.FrameTitulos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.FrameTitulos.Location = New System.Drawing.Point(264, 168)
		Me.FrameTitulos.Name = "FrameTitulos"
		Me.FrameTitulos.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameTitulos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameTitulos.Size = New System.Drawing.Size(97, 73)
		Me.FrameTitulos.TabIndex = 40
		Me.FrameTitulos.TabStop = False
		Me.FrameTitulos.Text = "Titulos"
		'
		'OptVencer
		'
		Me.OptVencer.BackColor = System.Drawing.SystemColors.Control
		Me.OptVencer.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptVencer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptVencer.Location = New System.Drawing.Point(16, 40)
		Me.OptVencer.Name = "OptVencer"
		Me.OptVencer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptVencer.Size = New System.Drawing.Size(70, 20)
		Me.OptVencer.TabIndex = 73
		Me.OptVencer.TabStop = True
		Me.OptVencer.Text = "À vencer"
		Me.OptVencer.UseVisualStyleBackColor = False
		'
		'OptVencidos
		'
		Me.OptVencidos.BackColor = System.Drawing.SystemColors.Control
		Me.OptVencidos.Checked = True
		Me.OptVencidos.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptVencidos.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptVencidos.Location = New System.Drawing.Point(16, 16)
		Me.OptVencidos.Name = "OptVencidos"
		Me.OptVencidos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptVencidos.Size = New System.Drawing.Size(68, 17)
		Me.OptVencidos.TabIndex = 72
		Me.OptVencidos.TabStop = True
		Me.OptVencidos.Text = "Vencidos"
		Me.OptVencidos.UseVisualStyleBackColor = False
		'
		'FrameVenc
		'
		Me.FrameVenc.BackColor = System.Drawing.SystemColors.Control
		Me.FrameVenc.Controls.Add(Me.chkVencimento)
		Me.FrameVenc.Controls.Add(Me.cmbDias)
		Me.FrameVenc.Controls.Add(Me.lblDias)
		Me.FrameVenc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.FrameVenc.Location = New System.Drawing.Point(224, 248)
		Me.FrameVenc.Name = "FrameVenc"
		Me.FrameVenc.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameVenc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameVenc.Size = New System.Drawing.Size(281, 49)
		Me.FrameVenc.TabIndex = 37
		Me.FrameVenc.TabStop = False
		Me.FrameVenc.Text = "Vencimento"
		'
		'chkVencimento
		'
		Me.chkVencimento.BackColor = System.Drawing.SystemColors.Control
		Me.chkVencimento.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkVencimento.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkVencimento.Location = New System.Drawing.Point(16, 16)
		Me.chkVencimento.Name = "chkVencimento"
		Me.chkVencimento.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkVencimento.Size = New System.Drawing.Size(65, 21)
		Me.chkVencimento.TabIndex = 59
		Me.chkVencimento.Text = "Por faixa"
		Me.chkVencimento.UseVisualStyleBackColor = False
		'
		'cmbDias
		'
		Me.cmbDias.BackColor = System.Drawing.SystemColors.Window
		Me.cmbDias.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbDias.Enabled = False
		Me.cmbDias.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbDias.Items.AddRange(New Object() {"GERAL", "0 a 30", "31 a 60", "61 a 90", "91 a 180", "181 a 360", "> 360"})
		Me.cmbDias.Location = New System.Drawing.Point(176, 16)
		Me.cmbDias.Name = "cmbDias"
		Me.cmbDias.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbDias.Size = New System.Drawing.Size(89, 21)
		Me.cmbDias.TabIndex = 38
		Me.cmbDias.Text = "GERAL"
		'
		'lblDias
		'
		Me.lblDias.BackColor = System.Drawing.SystemColors.Control
		Me.lblDias.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDias.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDias.Location = New System.Drawing.Point(112, 16)
		Me.lblDias.Name = "lblDias"
		Me.lblDias.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDias.Size = New System.Drawing.Size(65, 25)
		Me.lblDias.TabIndex = 39
		Me.lblDias.Text = "Dias de vencimentos"
		'
		'Frame6
		'
		Me.Frame6.BackColor = System.Drawing.SystemColors.Control
		Me.Frame6.Controls.Add(Me.FrameOrdem)
		Me.Frame6.Controls.Add(Me.FrameAGrupa)
		Me.Frame6.Controls.Add(Me.fgridFiltroDT)
		Me.Frame6.Controls.Add(Me.fgridFiltro)
		Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame6.Location = New System.Drawing.Point(8, 248)
		Me.Frame6.Name = "Frame6"
		Me.Frame6.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame6.Size = New System.Drawing.Size(209, 105)
		Me.Frame6.TabIndex = 19
		Me.Frame6.TabStop = False
		'
		'FrameOrdem
		'
		Me.FrameOrdem.BackColor = System.Drawing.SystemColors.Control
		Me.FrameOrdem.Controls.Add(Me.OpOrNome)
		Me.FrameOrdem.Controls.Add(Me.OpOrpag)
		Me.FrameOrdem.Controls.Add(Me.OpOrVenc)
		Me.FrameOrdem.Controls.Add(Me.OpOrfat)
		Me.FrameOrdem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.FrameOrdem.Location = New System.Drawing.Point(112, 8)
		Me.FrameOrdem.Name = "FrameOrdem"
		Me.FrameOrdem.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameOrdem.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameOrdem.Size = New System.Drawing.Size(86, 84)
		Me.FrameOrdem.TabIndex = 24
		Me.FrameOrdem.TabStop = False
		Me.FrameOrdem.Text = " Ordem "
		'
		'OpOrNome
		'
		Me.OpOrNome.BackColor = System.Drawing.SystemColors.Control
		Me.OpOrNome.Cursor = System.Windows.Forms.Cursors.Default
		Me.OpOrNome.ForeColor = System.Drawing.SystemColors.Highlight
		Me.OpOrNome.Location = New System.Drawing.Point(8, 64)
		Me.OpOrNome.Name = "OpOrNome"
		Me.OpOrNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OpOrNome.Size = New System.Drawing.Size(64, 17)
		Me.OpOrNome.TabIndex = 65
		Me.OpOrNome.TabStop = True
		Me.OpOrNome.Text = "Nome"
		Me.OpOrNome.UseVisualStyleBackColor = False
		'
		'OpOrpag
		'
		Me.OpOrpag.BackColor = System.Drawing.SystemColors.Control
		Me.OpOrpag.Cursor = System.Windows.Forms.Cursors.Default
		Me.OpOrpag.ForeColor = System.Drawing.SystemColors.Highlight
		Me.OpOrpag.Location = New System.Drawing.Point(8, 48)
		Me.OpOrpag.Name = "OpOrpag"
		Me.OpOrpag.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OpOrpag.Size = New System.Drawing.Size(64, 16)
		Me.OpOrpag.TabIndex = 27
		Me.OpOrpag.TabStop = True
		Me.OpOrpag.Text = "Pagto."
		Me.OpOrpag.UseVisualStyleBackColor = False
		'
		'OpOrVenc
		'
		Me.OpOrVenc.BackColor = System.Drawing.SystemColors.Control
		Me.OpOrVenc.Cursor = System.Windows.Forms.Cursors.Default
		Me.OpOrVenc.ForeColor = System.Drawing.SystemColors.Highlight
		Me.OpOrVenc.Location = New System.Drawing.Point(8, 32)
		Me.OpOrVenc.Name = "OpOrVenc"
		Me.OpOrVenc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OpOrVenc.Size = New System.Drawing.Size(64, 17)
		Me.OpOrVenc.TabIndex = 26
		Me.OpOrVenc.TabStop = True
		Me.OpOrVenc.Text = "Vencto"
		Me.OpOrVenc.UseVisualStyleBackColor = False
		'
		'OpOrfat
		'
		Me.OpOrfat.BackColor = System.Drawing.SystemColors.Control
		Me.OpOrfat.Checked = True
		Me.OpOrfat.Cursor = System.Windows.Forms.Cursors.Default
		Me.OpOrfat.ForeColor = System.Drawing.SystemColors.Highlight
		Me.OpOrfat.Location = New System.Drawing.Point(8, 16)
		Me.OpOrfat.Name = "OpOrfat"
		Me.OpOrfat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OpOrfat.Size = New System.Drawing.Size(62, 16)
		Me.OpOrfat.TabIndex = 25
		Me.OpOrfat.TabStop = True
		Me.OpOrfat.Text = "Fatura"
		Me.OpOrfat.UseVisualStyleBackColor = False
		'
		'FrameAGrupa
		'
		Me.FrameAGrupa.BackColor = System.Drawing.SystemColors.Control
		Me.FrameAGrupa.Controls.Add(Me.OptAGIdent)
		Me.FrameAGrupa.Controls.Add(Me.OptAGvenc)
		Me.FrameAGrupa.Controls.Add(Me.OptAGpag)
		Me.FrameAGrupa.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.FrameAGrupa.Location = New System.Drawing.Point(8, 8)
		Me.FrameAGrupa.Name = "FrameAGrupa"
		Me.FrameAGrupa.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameAGrupa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameAGrupa.Size = New System.Drawing.Size(94, 84)
		Me.FrameAGrupa.TabIndex = 20
		Me.FrameAGrupa.TabStop = False
		Me.FrameAGrupa.Text = " Agrupamento"
		'
		'OptAGIdent
		'
		Me.OptAGIdent.BackColor = System.Drawing.SystemColors.Control
		Me.OptAGIdent.Checked = True
		Me.OptAGIdent.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptAGIdent.ForeColor = System.Drawing.SystemColors.Highlight
		Me.OptAGIdent.Location = New System.Drawing.Point(16, 24)
		Me.OptAGIdent.Name = "OptAGIdent"
		Me.OptAGIdent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptAGIdent.Size = New System.Drawing.Size(71, 16)
		Me.OptAGIdent.TabIndex = 23
		Me.OptAGIdent.TabStop = True
		Me.OptAGIdent.Tag = "1"
		Me.OptAGIdent.Text = "Ident."
		Me.OptAGIdent.UseVisualStyleBackColor = False
		'
		'OptAGvenc
		'
		Me.OptAGvenc.BackColor = System.Drawing.SystemColors.Control
		Me.OptAGvenc.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptAGvenc.ForeColor = System.Drawing.SystemColors.Highlight
		Me.OptAGvenc.Location = New System.Drawing.Point(16, 40)
		Me.OptAGvenc.Name = "OptAGvenc"
		Me.OptAGvenc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptAGvenc.Size = New System.Drawing.Size(68, 17)
		Me.OptAGvenc.TabIndex = 22
		Me.OptAGvenc.TabStop = True
		Me.OptAGvenc.Text = "Vencto"
		Me.OptAGvenc.UseVisualStyleBackColor = False
		'
		'OptAGpag
		'
		Me.OptAGpag.BackColor = System.Drawing.SystemColors.Control
		Me.OptAGpag.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptAGpag.ForeColor = System.Drawing.SystemColors.Highlight
		Me.OptAGpag.Location = New System.Drawing.Point(16, 56)
		Me.OptAGpag.Name = "OptAGpag"
		Me.OptAGpag.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptAGpag.Size = New System.Drawing.Size(64, 17)
		Me.OptAGpag.TabIndex = 21
		Me.OptAGpag.TabStop = True
		Me.OptAGpag.Text = "Pagto."
		Me.OptAGpag.UseVisualStyleBackColor = False
		'
		'fgridFiltroDT
		'
		Me.fgridFiltroDT.Location = New System.Drawing.Point(87, 97)
		Me.fgridFiltroDT.Name = "fgridFiltroDT"
		Me.fgridFiltroDT.OcxState = CType(resources.GetObject("fgridFiltroDT.OcxState"), System.Windows.Forms.AxHost.State)
		Me.fgridFiltroDT.Size = New System.Drawing.Size(33, 33)
		Me.fgridFiltroDT.TabIndex = 29
		Me.fgridFiltroDT.Visible = False
		'
		'fgridFiltro
		'
		Me.fgridFiltro.Location = New System.Drawing.Point(32, 24)
		Me.fgridFiltro.Name = "fgridFiltro"
		Me.fgridFiltro.OcxState = CType(resources.GetObject("fgridFiltro.OcxState"), System.Windows.Forms.AxHost.State)
		Me.fgridFiltro.Size = New System.Drawing.Size(41, 33)
		Me.fgridFiltro.TabIndex = 28
		Me.fgridFiltro.Visible = False
		'
		'cmdVisual
		'
		Me.cmdVisual.BackColor = System.Drawing.SystemColors.Control
		Me.cmdVisual.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdVisual.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdVisual.Location = New System.Drawing.Point(512, 323)
		Me.cmdVisual.Name = "cmdVisual"
		Me.cmdVisual.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdVisual.Size = New System.Drawing.Size(57, 25)
		Me.cmdVisual.TabIndex = 9
		Me.cmdVisual.Text = "Analisar"
		Me.cmdVisual.UseVisualStyleBackColor = False
		'
		'FrameConsum
		'
		Me.FrameConsum.BackColor = System.Drawing.SystemColors.Control
		Me.FrameConsum.Controls.Add(Me.OptGrupoCli)
		Me.FrameConsum.Controls.Add(Me.cmdProcConsID)
		Me.FrameConsum.Controls.Add(Me.txtConsID)
		Me.FrameConsum.Controls.Add(Me.txtNome)
		Me.FrameConsum.Controls.Add(Me.Label9)
		Me.FrameConsum.Controls.Add(Me.Label1)
		Me.FrameConsum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.FrameConsum.Location = New System.Drawing.Point(16, 432)
		Me.FrameConsum.Name = "FrameConsum"
		Me.FrameConsum.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameConsum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameConsum.Size = New System.Drawing.Size(554, 49)
		Me.FrameConsum.TabIndex = 30
		Me.FrameConsum.TabStop = False
		Me.FrameConsum.Text = "Consumidor"
		Me.FrameConsum.Visible = False
		'
		'OptGrupoCli
		'
		Me.OptGrupoCli.BackColor = System.Drawing.SystemColors.Control
		Me.OptGrupoCli.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptGrupoCli.Enabled = False
		Me.OptGrupoCli.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptGrupoCli.Location = New System.Drawing.Point(480, 16)
		Me.OptGrupoCli.Name = "OptGrupoCli"
		Me.OptGrupoCli.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptGrupoCli.Size = New System.Drawing.Size(62, 21)
		Me.OptGrupoCli.TabIndex = 36
		Me.OptGrupoCli.Text = "Agrupar Cliente"
		Me.OptGrupoCli.UseVisualStyleBackColor = False
		'
		'cmdProcConsID
		'
		Me.cmdProcConsID.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProcConsID.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProcConsID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProcConsID.Location = New System.Drawing.Point(384, 16)
		Me.cmdProcConsID.Name = "cmdProcConsID"
		Me.cmdProcConsID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProcConsID.Size = New System.Drawing.Size(58, 21)
		Me.cmdProcConsID.TabIndex = 35
		Me.cmdProcConsID.Text = "Procura"
		Me.cmdProcConsID.UseVisualStyleBackColor = False
		'
		'txtConsID
		'
		Me.txtConsID.AcceptsReturn = True
		Me.txtConsID.BackColor = System.Drawing.SystemColors.Window
		Me.txtConsID.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConsID.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConsID.Location = New System.Drawing.Point(328, 16)
		Me.txtConsID.MaxLength = 0
		Me.txtConsID.Name = "txtConsID"
		Me.txtConsID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConsID.Size = New System.Drawing.Size(49, 20)
		Me.txtConsID.TabIndex = 33
		'
		'txtNome
		'
		Me.txtNome.AcceptsReturn = True
		Me.txtNome.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNome.Location = New System.Drawing.Point(40, 16)
		Me.txtNome.MaxLength = 0
		Me.txtNome.Name = "txtNome"
		Me.txtNome.ReadOnly = True
		Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNome.Size = New System.Drawing.Size(249, 20)
		Me.txtNome.TabIndex = 31
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(304, 16)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(29, 13)
		Me.Label9.TabIndex = 34
		Me.Label9.Text = "Cód."
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(35, 13)
		Me.Label1.TabIndex = 32
		Me.Label1.Text = "Nome"
		'
		'FrameClasse
		'
		Me.FrameClasse.BackColor = System.Drawing.SystemColors.Control
		Me.FrameClasse.Controls.Add(Me.cmbClasse)
		Me.FrameClasse.Controls.Add(Me.OptGrupoClas)
		Me.FrameClasse.Controls.Add(Me.lblClasse)
		Me.FrameClasse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FrameClasse.Location = New System.Drawing.Point(16, 368)
		Me.FrameClasse.Name = "FrameClasse"
		Me.FrameClasse.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameClasse.Size = New System.Drawing.Size(353, 49)
		Me.FrameClasse.TabIndex = 13
		Me.FrameClasse.TabStop = False
		Me.FrameClasse.Visible = False
		'
		'cmbClasse
		'
		Me.cmbClasse.BackColor = System.Drawing.SystemColors.Window
		Me.cmbClasse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbClasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbClasse.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbClasse.Location = New System.Drawing.Point(48, 16)
		Me.cmbClasse.Name = "cmbClasse"
		Me.cmbClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbClasse.Size = New System.Drawing.Size(225, 21)
		Me.cmbClasse.Sorted = True
		Me.cmbClasse.TabIndex = 17
		'
		'OptGrupoClas
		'
		Me.OptGrupoClas.BackColor = System.Drawing.SystemColors.Control
		Me.OptGrupoClas.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptGrupoClas.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptGrupoClas.Location = New System.Drawing.Point(280, 16)
		Me.OptGrupoClas.Name = "OptGrupoClas"
		Me.OptGrupoClas.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptGrupoClas.Size = New System.Drawing.Size(62, 21)
		Me.OptGrupoClas.TabIndex = 15
		Me.OptGrupoClas.Text = "Agrupar "
		Me.OptGrupoClas.UseVisualStyleBackColor = False
		'
		'lblClasse
		'
		Me.lblClasse.AutoSize = True
		Me.lblClasse.BackColor = System.Drawing.SystemColors.Control
		Me.lblClasse.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblClasse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblClasse.Location = New System.Drawing.Point(8, 16)
		Me.lblClasse.Name = "lblClasse"
		Me.lblClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblClasse.Size = New System.Drawing.Size(36, 13)
		Me.lblClasse.TabIndex = 18
		Me.lblClasse.Text = "Grupo"
		'
		'FrameUC
		'
		Me.FrameUC.BackColor = System.Drawing.SystemColors.Control
		Me.FrameUC.Controls.Add(Me.cmbCidade)
		Me.FrameUC.Controls.Add(Me.cmdProcZLC)
		Me.FrameUC.Controls.Add(Me.txtUCsol)
		Me.FrameUC.Controls.Add(Me.Label2)
		Me.FrameUC.Controls.Add(Me.lblIdentUC)
		Me.FrameUC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.FrameUC.Location = New System.Drawing.Point(264, 360)
		Me.FrameUC.Name = "FrameUC"
		Me.FrameUC.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameUC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameUC.Size = New System.Drawing.Size(289, 57)
		Me.FrameUC.TabIndex = 4
		Me.FrameUC.TabStop = False
		Me.FrameUC.Text = "Unidade Consumidora"
		Me.FrameUC.Visible = False
		'
		'cmbCidade
		'
		Me.cmbCidade.BackColor = System.Drawing.SystemColors.Window
		Me.cmbCidade.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbCidade.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbCidade.Location = New System.Drawing.Point(56, 56)
		Me.cmbCidade.Name = "cmbCidade"
		Me.cmbCidade.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbCidade.Size = New System.Drawing.Size(217, 21)
		Me.cmbCidade.TabIndex = 14
		Me.cmbCidade.Visible = False
		'
		'cmdProcZLC
		'
		Me.cmdProcZLC.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProcZLC.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProcZLC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProcZLC.Location = New System.Drawing.Point(208, 24)
		Me.cmdProcZLC.Name = "cmdProcZLC"
		Me.cmdProcZLC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProcZLC.Size = New System.Drawing.Size(65, 22)
		Me.cmdProcZLC.TabIndex = 10
		Me.cmdProcZLC.Text = "Procura"
		Me.cmdProcZLC.UseVisualStyleBackColor = False
		Me.cmdProcZLC.Visible = False
		'
		'txtUCsol
		'
		Me.txtUCsol.AcceptsReturn = True
		Me.txtUCsol.BackColor = System.Drawing.SystemColors.Window
		Me.txtUCsol.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUCsol.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUCsol.Location = New System.Drawing.Point(88, 24)
		Me.txtUCsol.MaxLength = 0
		Me.txtUCsol.Name = "txtUCsol"
		Me.txtUCsol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUCsol.Size = New System.Drawing.Size(113, 20)
		Me.txtUCsol.TabIndex = 6
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 56)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(40, 13)
		Me.Label2.TabIndex = 7
		Me.Label2.Text = "Cidade"
		Me.Label2.Visible = False
		'
		'lblIdentUC
		'
		Me.lblIdentUC.AutoSize = True
		Me.lblIdentUC.BackColor = System.Drawing.SystemColors.Control
		Me.lblIdentUC.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblIdentUC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentUC.Location = New System.Drawing.Point(16, 24)
		Me.lblIdentUC.Name = "lblIdentUC"
		Me.lblIdentUC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblIdentUC.Size = New System.Drawing.Size(67, 13)
		Me.lblIdentUC.TabIndex = 5
		Me.lblIdentUC.Text = "Zona e Livro"
		'
		'info
		'
		Me.info.BackColor = System.Drawing.SystemColors.Control
		Me.info.Cursor = System.Windows.Forms.Cursors.Default
		Me.info.ForeColor = System.Drawing.SystemColors.ControlText
		Me.info.Location = New System.Drawing.Point(374, 216)
		Me.info.Name = "info"
		Me.info.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.info.Size = New System.Drawing.Size(193, 23)
		Me.info.TabIndex = 78
		'
		'imgLogo
		'
		Me.imgLogo.Cursor = System.Windows.Forms.Cursors.Default
		Me.imgLogo.Location = New System.Drawing.Point(328, 16)
		Me.imgLogo.Name = "imgLogo"
		Me.imgLogo.Size = New System.Drawing.Size(18, 20)
		Me.imgLogo.TabIndex = 79
		Me.imgLogo.TabStop = False
		Me.imgLogo.Visible = False
		'
		'ProgressBarReaviso
		'
		Me.ProgressBarReaviso.Location = New System.Drawing.Point(12, 500)
		Me.ProgressBarReaviso.Name = "ProgressBarReaviso"
		Me.ProgressBarReaviso.Size = New System.Drawing.Size(514, 17)
		Me.ProgressBarReaviso.TabIndex = 81
		'
		'lblInfoReaviso
		'
		Me.lblInfoReaviso.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfoReaviso.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfoReaviso.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfoReaviso.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfoReaviso.Location = New System.Drawing.Point(12, 482)
		Me.lblInfoReaviso.Name = "lblInfoReaviso"
		Me.lblInfoReaviso.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfoReaviso.Size = New System.Drawing.Size(558, 17)
		Me.lblInfoReaviso.TabIndex = 80
		'
		'lblPercReaviso
		'
		Me.lblPercReaviso.BackColor = System.Drawing.Color.Transparent
		Me.lblPercReaviso.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPercReaviso.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPercReaviso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPercReaviso.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPercReaviso.Location = New System.Drawing.Point(527, 500)
		Me.lblPercReaviso.Name = "lblPercReaviso"
		Me.lblPercReaviso.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPercReaviso.Size = New System.Drawing.Size(43, 17)
		Me.lblPercReaviso.TabIndex = 82
		Me.lblPercReaviso.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'frmImpFat
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(572, 524)
		Me.Controls.Add(Me.ProgressBarReaviso)
		Me.Controls.Add(Me.lblInfoReaviso)
		Me.Controls.Add(Me.lblPercReaviso)
		Me.Controls.Add(Me.FrameBan)
		Me.Controls.Add(Me.FrameFat)
		Me.Controls.Add(Me.FrameFase)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.FrameGrupo)
		Me.Controls.Add(Me.FrameKWh)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.FrameAnaSin)
		Me.Controls.Add(Me.FrameTitulos)
		Me.Controls.Add(Me.FrameVenc)
		Me.Controls.Add(Me.Frame6)
		Me.Controls.Add(Me.cmdVisual)
		Me.Controls.Add(Me.FrameConsum)
		Me.Controls.Add(Me.FrameClasse)
		Me.Controls.Add(Me.FrameUC)
		Me.Controls.Add(Me.info)
		Me.Controls.Add(Me.imgLogo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(75, 124)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmImpFat"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Relatório"
		Me.FrameBan.ResumeLayout(False)
		Me.FrameFat.ResumeLayout(False)
		Me.FrameFatUni.ResumeLayout(False)
		Me.FrameFatUni.PerformLayout()
		Me.FrameFatFaixa.ResumeLayout(False)
		Me.FrameFatFaixa.PerformLayout()
		Me.FrameMesAno.ResumeLayout(False)
		Me.FrameMesAno.PerformLayout()
		Me.FrameMesanoBase.ResumeLayout(False)
		Me.FrameMesanoBase.PerformLayout()
		Me.FrameFase.ResumeLayout(False)
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.FrameGrupo.ResumeLayout(False)
		Me.FrameKWh.ResumeLayout(False)
		Me.FrameKWh.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.FrameAnaSin.ResumeLayout(False)
		Me.FrameTitulos.ResumeLayout(False)
		Me.FrameVenc.ResumeLayout(False)
		Me.Frame6.ResumeLayout(False)
		Me.FrameOrdem.ResumeLayout(False)
		Me.FrameAGrupa.ResumeLayout(False)
		CType(Me.fgridFiltroDT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.fgridFiltro, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FrameConsum.ResumeLayout(False)
		Me.FrameConsum.PerformLayout()
		Me.FrameClasse.ResumeLayout(False)
		Me.FrameClasse.PerformLayout()
		Me.FrameUC.ResumeLayout(False)
		Me.FrameUC.PerformLayout()
		CType(Me.imgLogo, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
