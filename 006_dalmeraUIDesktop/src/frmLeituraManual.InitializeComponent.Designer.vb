Partial Class frmLeituraManual
    Inherits System.Windows.Forms.Form

#Region "Código gerado pelo Windows Form Designer"
    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLeituraManual))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me._shpAux_4 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me._shpAux_3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me._shpAux_2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me._shpAux_1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me._shpAux_0 = New Microsoft.VisualBasic.PowerPacks.RectangleShape
        Me.cmdTarifaBranca = New System.Windows.Forms.Button
        Me.fmeTarifaBranca = New System.Windows.Forms.Panel
        Me._FrameGenerico_0 = New System.Windows.Forms.Panel
        Me.cmdFecharBranca = New System.Windows.Forms.Button
        Me.cmdOkBranca = New System.Windows.Forms.Button
        Me.txtResPonta = New System.Windows.Forms.TextBox
        Me.txtkWhPonta = New System.Windows.Forms.TextBox
        Me.txtLeitAtualPonta = New System.Windows.Forms.TextBox
        Me.txtLeitAnterPonta = New System.Windows.Forms.TextBox
        Me.txtLeitAnterIntermediario = New System.Windows.Forms.TextBox
        Me.txtLeitAtualIntermediario = New System.Windows.Forms.TextBox
        Me.txtResIntermediario = New System.Windows.Forms.TextBox
        Me.txtkWhIntermediario = New System.Windows.Forms.TextBox
        Me.txtLeitAnterForaPonta = New System.Windows.Forms.TextBox
        Me.txtLeitAtualForaPonta = New System.Windows.Forms.TextBox
        Me.txtResForaPonta = New System.Windows.Forms.TextBox
        Me.txtkWhForaPonta = New System.Windows.Forms.TextBox
        Me._lblAux_24 = New System.Windows.Forms.Label
        Me._lblAux_25 = New System.Windows.Forms.Label
        Me._lblAux_26 = New System.Windows.Forms.Label
        Me._lblAux_27 = New System.Windows.Forms.Label
        Me._lblAux_28 = New System.Windows.Forms.Label
        Me._lblAux_29 = New System.Windows.Forms.Label
        Me._lblAux_30 = New System.Windows.Forms.Label
        Me._lblGenerico_0 = New System.Windows.Forms.Label
        Me.cmdIrrigante = New System.Windows.Forms.Button
        Me.fmeIrrigante = New System.Windows.Forms.Panel
        Me._FrameGenerico_5 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdFecharIrrigante = New System.Windows.Forms.Button
        Me.cmdOkIrrigante = New System.Windows.Forms.Button
        Me.txtIrriganteResiduo = New System.Windows.Forms.TextBox
        Me.txtIrrigantekWh = New System.Windows.Forms.TextBox
        Me.txtIrriganteLAtual = New System.Windows.Forms.TextBox
        Me.txtIrriganteLAnt = New System.Windows.Forms.TextBox
        Me._lblAux_21 = New System.Windows.Forms.Label
        Me._lblAux_20 = New System.Windows.Forms.Label
        Me._lblAux_19 = New System.Windows.Forms.Label
        Me._lblAux_18 = New System.Windows.Forms.Label
        Me._lblGenerico_19 = New System.Windows.Forms.Label
        Me.cmdReverso = New System.Windows.Forms.Button
        Me.fmeReverso = New System.Windows.Forms.Panel
        Me._fmeAux_2 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdReversoFechar = New System.Windows.Forms.Button
        Me.cmdReversoOk = New System.Windows.Forms.Button
        Me.txtReversoResiduo = New System.Windows.Forms.TextBox
        Me.txtReversoLAnt = New System.Windows.Forms.TextBox
        Me._lblAux_12 = New System.Windows.Forms.Label
        Me._lblAux_13 = New System.Windows.Forms.Label
        Me.txtReversokWh = New System.Windows.Forms.TextBox
        Me._lblAux_14 = New System.Windows.Forms.Label
        Me.txtReversoLAtual = New System.Windows.Forms.TextBox
        Me._lblAux_17 = New System.Windows.Forms.Label
        Me._lblAux_11 = New System.Windows.Forms.Label
        Me.fmeImpressao = New System.Windows.Forms.GroupBox
        Me.cmbRotaIni = New System.Windows.Forms.ComboBox
        Me.cmbRotaFim = New System.Windows.Forms.ComboBox
        Me._lblAux_3 = New System.Windows.Forms.Label
        Me._lblAux_4 = New System.Windows.Forms.Label
        Me.cmdImprimir = New System.Windows.Forms.Button
        Me.chkpercentualbaixo = New System.Windows.Forms.CheckBox
        Me.chkpercentual = New System.Windows.Forms.CheckBox
        Me.chkLigados = New System.Windows.Forms.CheckBox
        Me.chkLeituraAnt = New System.Windows.Forms.CheckBox
        Me.chkInativos = New System.Windows.Forms.CheckBox
        Me.chkCortados = New System.Windows.Forms.CheckBox
        Me.chkDesligados = New System.Windows.Forms.CheckBox
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox
        Me.cmbDiaVenc = New System.Windows.Forms.ComboBox
        Me.cmbRota = New System.Windows.Forms.ComboBox
        Me.dtpLeitura = New System.Windows.Forms.DateTimePicker
        Me.dtpLeituraAnt = New System.Windows.Forms.DateTimePicker
        Me._lblAux_23 = New System.Windows.Forms.Label
        Me._lblAux_1 = New System.Windows.Forms.Label
        Me._lblAux_2 = New System.Windows.Forms.Label
        Me._lblAux_0 = New System.Windows.Forms.Label
        Me.cmdBusca = New System.Windows.Forms.Button
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.cmdGravar = New System.Windows.Forms.Button
        Me.fmeOcorrencias = New System.Windows.Forms.Panel
        Me._fmeAux_1 = New System.Windows.Forms.Panel
        Me.cmbOcorMedia = New System.Windows.Forms.ComboBox
        Me.cmdFecharOcorrencias = New System.Windows.Forms.Button
        Me.cmdOkOcorrencias = New System.Windows.Forms.Button
        Me.lblSelecionarOcorrencia = New System.Windows.Forms.Label
        Me.cmbOcorrencia = New System.Windows.Forms.ComboBox
        Me._lblAux_5 = New System.Windows.Forms.Label
        Me.cmdOcorrencia = New System.Windows.Forms.Button
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.mfgLeitura = New AxMSFlexGridLib.AxMSFlexGrid
        Me.mfgConsumos = New AxMSFlexGridLib.AxMSFlexGrid
        Me._lblAux_31 = New System.Windows.Forms.Label
        Me._lblAux_22 = New System.Windows.Forms.Label
        Me._lblAux_16 = New System.Windows.Forms.Label
        Me._lblAux_15 = New System.Windows.Forms.Label
        Me._lblAux_10 = New System.Windows.Forms.Label
        Me._lblAux_9 = New System.Windows.Forms.Label
        Me._lblAux_8 = New System.Windows.Forms.Label
        Me._lblAux_7 = New System.Windows.Forms.Label
        Me._lblAux_6 = New System.Windows.Forms.Label
        Me.lblLeitOcorrencias = New System.Windows.Forms.Label
        Me.lblOcorrencia = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblPerc = New System.Windows.Forms.Label
        Me.FrameGenerico = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblGenerico = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkBloqueadasFM = New System.Windows.Forms.CheckBox
        Me.chkMicroGeracao = New System.Windows.Forms.CheckBox
        Me.chkLeituraZerada = New System.Windows.Forms.CheckBox
        Me.chkAntMaiorAtual = New System.Windows.Forms.CheckBox
        Me.cmdFotoEvidencia = New System.Windows.Forms.Button
        Me.fmeTarifaBrancaGD = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cmdFecharBrancaGD = New System.Windows.Forms.Button
        Me.cmdOkBrancaGD = New System.Windows.Forms.Button
        Me.txtResInjPonta = New System.Windows.Forms.TextBox
        Me.txtkWhInjPonta = New System.Windows.Forms.TextBox
        Me.txtLeitAtualInjPonta = New System.Windows.Forms.TextBox
        Me.txtLeitAnterInjPonta = New System.Windows.Forms.TextBox
        Me.txtLeitAnterInjIntermediario = New System.Windows.Forms.TextBox
        Me.txtLeitAtualInjIntermediario = New System.Windows.Forms.TextBox
        Me.txtResInjIntermediario = New System.Windows.Forms.TextBox
        Me.txtkWhInjIntermediario = New System.Windows.Forms.TextBox
        Me.txtLeitAnterInjForaPonta = New System.Windows.Forms.TextBox
        Me.txtLeitAtualInjForaPonta = New System.Windows.Forms.TextBox
        Me.txtResInjForaPonta = New System.Windows.Forms.TextBox
        Me.txtkWhInjForaPonta = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.fmeTarifaBranca.SuspendLayout()
        Me._FrameGenerico_0.SuspendLayout()
        Me.fmeIrrigante.SuspendLayout()
        Me._FrameGenerico_5.SuspendLayout()
        Me.fmeReverso.SuspendLayout()
        Me._fmeAux_2.SuspendLayout()
        Me.fmeImpressao.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        Me.fmeOcorrencias.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        CType(Me.mfgLeitura, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mfgConsumos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FrameGenerico, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGenerico, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.fmeTarifaBrancaGD.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me._shpAux_4, Me._shpAux_3, Me._shpAux_2, Me._shpAux_1, Me._shpAux_0})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1224, 638)
        Me.ShapeContainer1.TabIndex = 99
        Me.ShapeContainer1.TabStop = False
        '
        '_shpAux_4
        '
        Me._shpAux_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._shpAux_4.BackColor = System.Drawing.Color.Blue
        Me._shpAux_4.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me._shpAux_4.BorderColor = System.Drawing.SystemColors.WindowText
        Me._shpAux_4.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me._shpAux_4.FillColor = System.Drawing.Color.Black
        Me._shpAux_4.Location = New System.Drawing.Point(389, 618)
        Me._shpAux_4.Name = "_shpAux_4"
        Me._shpAux_4.Size = New System.Drawing.Size(14, 15)
        '
        '_shpAux_3
        '
        Me._shpAux_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._shpAux_3.BackColor = System.Drawing.Color.Green
        Me._shpAux_3.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me._shpAux_3.BorderColor = System.Drawing.SystemColors.WindowText
        Me._shpAux_3.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me._shpAux_3.FillColor = System.Drawing.Color.Black
        Me._shpAux_3.Location = New System.Drawing.Point(291, 618)
        Me._shpAux_3.Name = "_shpAux_3"
        Me._shpAux_3.Size = New System.Drawing.Size(14, 15)
        '
        '_shpAux_2
        '
        Me._shpAux_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._shpAux_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._shpAux_2.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me._shpAux_2.BorderColor = System.Drawing.SystemColors.WindowText
        Me._shpAux_2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me._shpAux_2.FillColor = System.Drawing.Color.Black
        Me._shpAux_2.Location = New System.Drawing.Point(190, 618)
        Me._shpAux_2.Name = "_shpAux_2"
        Me._shpAux_2.Size = New System.Drawing.Size(14, 15)
        '
        '_shpAux_1
        '
        Me._shpAux_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._shpAux_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me._shpAux_1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me._shpAux_1.BorderColor = System.Drawing.SystemColors.WindowText
        Me._shpAux_1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me._shpAux_1.FillColor = System.Drawing.Color.Black
        Me._shpAux_1.Location = New System.Drawing.Point(98, 618)
        Me._shpAux_1.Name = "_shpAux_1"
        Me._shpAux_1.Size = New System.Drawing.Size(14, 15)
        '
        '_shpAux_0
        '
        Me._shpAux_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._shpAux_0.BackColor = System.Drawing.Color.Red
        Me._shpAux_0.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me._shpAux_0.BorderColor = System.Drawing.SystemColors.WindowText
        Me._shpAux_0.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me._shpAux_0.FillColor = System.Drawing.Color.Black
        Me._shpAux_0.Location = New System.Drawing.Point(8, 618)
        Me._shpAux_0.Name = "_shpAux_0"
        Me._shpAux_0.Size = New System.Drawing.Size(14, 15)
        '
        'cmdTarifaBranca
        '
        Me.cmdTarifaBranca.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTarifaBranca.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTarifaBranca.Enabled = False
        Me.cmdTarifaBranca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTarifaBranca.Location = New System.Drawing.Point(1100, 12)
        Me.cmdTarifaBranca.Name = "cmdTarifaBranca"
        Me.cmdTarifaBranca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTarifaBranca.Size = New System.Drawing.Size(55, 30)
        Me.cmdTarifaBranca.TabIndex = 20
        Me.cmdTarifaBranca.Text = "Tar.Br."
        Me.cmdTarifaBranca.UseVisualStyleBackColor = False
        '
        'fmeTarifaBranca
        '
        Me.fmeTarifaBranca.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.fmeTarifaBranca.Controls.Add(Me._FrameGenerico_0)
        Me.fmeTarifaBranca.Controls.Add(Me._lblGenerico_0)
        Me.fmeTarifaBranca.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmeTarifaBranca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeTarifaBranca.Location = New System.Drawing.Point(528, 97)
        Me.fmeTarifaBranca.Name = "fmeTarifaBranca"
        Me.fmeTarifaBranca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeTarifaBranca.Size = New System.Drawing.Size(494, 159)
        Me.fmeTarifaBranca.TabIndex = 57
        Me.fmeTarifaBranca.Visible = False
        '
        '_FrameGenerico_0
        '
        Me._FrameGenerico_0.BackColor = System.Drawing.SystemColors.Control
        Me._FrameGenerico_0.Controls.Add(Me.cmdFecharBranca)
        Me._FrameGenerico_0.Controls.Add(Me.cmdOkBranca)
        Me._FrameGenerico_0.Controls.Add(Me.txtResPonta)
        Me._FrameGenerico_0.Controls.Add(Me.txtkWhPonta)
        Me._FrameGenerico_0.Controls.Add(Me.txtLeitAtualPonta)
        Me._FrameGenerico_0.Controls.Add(Me.txtLeitAnterPonta)
        Me._FrameGenerico_0.Controls.Add(Me.txtLeitAnterIntermediario)
        Me._FrameGenerico_0.Controls.Add(Me.txtLeitAtualIntermediario)
        Me._FrameGenerico_0.Controls.Add(Me.txtResIntermediario)
        Me._FrameGenerico_0.Controls.Add(Me.txtkWhIntermediario)
        Me._FrameGenerico_0.Controls.Add(Me.txtLeitAnterForaPonta)
        Me._FrameGenerico_0.Controls.Add(Me.txtLeitAtualForaPonta)
        Me._FrameGenerico_0.Controls.Add(Me.txtResForaPonta)
        Me._FrameGenerico_0.Controls.Add(Me.txtkWhForaPonta)
        Me._FrameGenerico_0.Controls.Add(Me._lblAux_24)
        Me._FrameGenerico_0.Controls.Add(Me._lblAux_25)
        Me._FrameGenerico_0.Controls.Add(Me._lblAux_26)
        Me._FrameGenerico_0.Controls.Add(Me._lblAux_27)
        Me._FrameGenerico_0.Controls.Add(Me._lblAux_28)
        Me._FrameGenerico_0.Controls.Add(Me._lblAux_29)
        Me._FrameGenerico_0.Controls.Add(Me._lblAux_30)
        Me._FrameGenerico_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FrameGenerico_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FrameGenerico_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameGenerico.SetIndex(Me._FrameGenerico_0, CType(0, Short))
        Me._FrameGenerico_0.Location = New System.Drawing.Point(0, 19)
        Me._FrameGenerico_0.Name = "_FrameGenerico_0"
        Me._FrameGenerico_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FrameGenerico_0.Size = New System.Drawing.Size(494, 140)
        Me._FrameGenerico_0.TabIndex = 59
        Me._FrameGenerico_0.Text = "Selecione a ocorrência:"
        '
        'cmdFecharBranca
        '
        Me.cmdFecharBranca.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFecharBranca.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFecharBranca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFecharBranca.Location = New System.Drawing.Point(412, 105)
        Me.cmdFecharBranca.Name = "cmdFecharBranca"
        Me.cmdFecharBranca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFecharBranca.Size = New System.Drawing.Size(73, 25)
        Me.cmdFecharBranca.TabIndex = 80
        Me.cmdFecharBranca.Text = "&Cancelar"
        Me.cmdFecharBranca.UseVisualStyleBackColor = False
        '
        'cmdOkBranca
        '
        Me.cmdOkBranca.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOkBranca.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOkBranca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOkBranca.Location = New System.Drawing.Point(333, 105)
        Me.cmdOkBranca.Name = "cmdOkBranca"
        Me.cmdOkBranca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOkBranca.Size = New System.Drawing.Size(73, 25)
        Me.cmdOkBranca.TabIndex = 79
        Me.cmdOkBranca.Text = "&Ok"
        Me.cmdOkBranca.UseVisualStyleBackColor = False
        '
        'txtResPonta
        '
        Me.txtResPonta.AcceptsReturn = True
        Me.txtResPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtResPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtResPonta.Location = New System.Drawing.Point(289, 24)
        Me.txtResPonta.MaxLength = 50
        Me.txtResPonta.Name = "txtResPonta"
        Me.txtResPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResPonta.Size = New System.Drawing.Size(95, 21)
        Me.txtResPonta.TabIndex = 67
        Me.txtResPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtkWhPonta
        '
        Me.txtkWhPonta.AcceptsReturn = True
        Me.txtkWhPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtkWhPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtkWhPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtkWhPonta.Location = New System.Drawing.Point(390, 24)
        Me.txtkWhPonta.MaxLength = 0
        Me.txtkWhPonta.Name = "txtkWhPonta"
        Me.txtkWhPonta.ReadOnly = True
        Me.txtkWhPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtkWhPonta.Size = New System.Drawing.Size(95, 21)
        Me.txtkWhPonta.TabIndex = 68
        Me.txtkWhPonta.TabStop = False
        Me.txtkWhPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeitAtualPonta
        '
        Me.txtLeitAtualPonta.AcceptsReturn = True
        Me.txtLeitAtualPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeitAtualPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeitAtualPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeitAtualPonta.Location = New System.Drawing.Point(188, 24)
        Me.txtLeitAtualPonta.MaxLength = 50
        Me.txtLeitAtualPonta.Name = "txtLeitAtualPonta"
        Me.txtLeitAtualPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeitAtualPonta.Size = New System.Drawing.Size(95, 21)
        Me.txtLeitAtualPonta.TabIndex = 66
        Me.txtLeitAtualPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeitAnterPonta
        '
        Me.txtLeitAnterPonta.AcceptsReturn = True
        Me.txtLeitAnterPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeitAnterPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeitAnterPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeitAnterPonta.Location = New System.Drawing.Point(87, 24)
        Me.txtLeitAnterPonta.MaxLength = 50
        Me.txtLeitAnterPonta.Name = "txtLeitAnterPonta"
        Me.txtLeitAnterPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeitAnterPonta.Size = New System.Drawing.Size(95, 21)
        Me.txtLeitAnterPonta.TabIndex = 65
        Me.txtLeitAnterPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeitAnterIntermediario
        '
        Me.txtLeitAnterIntermediario.AcceptsReturn = True
        Me.txtLeitAnterIntermediario.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeitAnterIntermediario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeitAnterIntermediario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeitAnterIntermediario.Location = New System.Drawing.Point(87, 51)
        Me.txtLeitAnterIntermediario.MaxLength = 50
        Me.txtLeitAnterIntermediario.Name = "txtLeitAnterIntermediario"
        Me.txtLeitAnterIntermediario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeitAnterIntermediario.Size = New System.Drawing.Size(95, 21)
        Me.txtLeitAnterIntermediario.TabIndex = 70
        Me.txtLeitAnterIntermediario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeitAtualIntermediario
        '
        Me.txtLeitAtualIntermediario.AcceptsReturn = True
        Me.txtLeitAtualIntermediario.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeitAtualIntermediario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeitAtualIntermediario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeitAtualIntermediario.Location = New System.Drawing.Point(188, 51)
        Me.txtLeitAtualIntermediario.MaxLength = 50
        Me.txtLeitAtualIntermediario.Name = "txtLeitAtualIntermediario"
        Me.txtLeitAtualIntermediario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeitAtualIntermediario.Size = New System.Drawing.Size(95, 21)
        Me.txtLeitAtualIntermediario.TabIndex = 71
        Me.txtLeitAtualIntermediario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtResIntermediario
        '
        Me.txtResIntermediario.AcceptsReturn = True
        Me.txtResIntermediario.BackColor = System.Drawing.SystemColors.Window
        Me.txtResIntermediario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResIntermediario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtResIntermediario.Location = New System.Drawing.Point(289, 51)
        Me.txtResIntermediario.MaxLength = 50
        Me.txtResIntermediario.Name = "txtResIntermediario"
        Me.txtResIntermediario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResIntermediario.Size = New System.Drawing.Size(95, 21)
        Me.txtResIntermediario.TabIndex = 72
        Me.txtResIntermediario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtkWhIntermediario
        '
        Me.txtkWhIntermediario.AcceptsReturn = True
        Me.txtkWhIntermediario.BackColor = System.Drawing.SystemColors.Window
        Me.txtkWhIntermediario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtkWhIntermediario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtkWhIntermediario.Location = New System.Drawing.Point(390, 51)
        Me.txtkWhIntermediario.MaxLength = 50
        Me.txtkWhIntermediario.Name = "txtkWhIntermediario"
        Me.txtkWhIntermediario.ReadOnly = True
        Me.txtkWhIntermediario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtkWhIntermediario.Size = New System.Drawing.Size(95, 21)
        Me.txtkWhIntermediario.TabIndex = 73
        Me.txtkWhIntermediario.TabStop = False
        Me.txtkWhIntermediario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeitAnterForaPonta
        '
        Me.txtLeitAnterForaPonta.AcceptsReturn = True
        Me.txtLeitAnterForaPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeitAnterForaPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeitAnterForaPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeitAnterForaPonta.Location = New System.Drawing.Point(87, 78)
        Me.txtLeitAnterForaPonta.MaxLength = 50
        Me.txtLeitAnterForaPonta.Name = "txtLeitAnterForaPonta"
        Me.txtLeitAnterForaPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeitAnterForaPonta.Size = New System.Drawing.Size(95, 21)
        Me.txtLeitAnterForaPonta.TabIndex = 75
        Me.txtLeitAnterForaPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeitAtualForaPonta
        '
        Me.txtLeitAtualForaPonta.AcceptsReturn = True
        Me.txtLeitAtualForaPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeitAtualForaPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeitAtualForaPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeitAtualForaPonta.Location = New System.Drawing.Point(188, 78)
        Me.txtLeitAtualForaPonta.MaxLength = 50
        Me.txtLeitAtualForaPonta.Name = "txtLeitAtualForaPonta"
        Me.txtLeitAtualForaPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeitAtualForaPonta.Size = New System.Drawing.Size(95, 21)
        Me.txtLeitAtualForaPonta.TabIndex = 76
        Me.txtLeitAtualForaPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtResForaPonta
        '
        Me.txtResForaPonta.AcceptsReturn = True
        Me.txtResForaPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtResForaPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResForaPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtResForaPonta.Location = New System.Drawing.Point(289, 78)
        Me.txtResForaPonta.MaxLength = 50
        Me.txtResForaPonta.Name = "txtResForaPonta"
        Me.txtResForaPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResForaPonta.Size = New System.Drawing.Size(95, 21)
        Me.txtResForaPonta.TabIndex = 77
        Me.txtResForaPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtkWhForaPonta
        '
        Me.txtkWhForaPonta.AcceptsReturn = True
        Me.txtkWhForaPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtkWhForaPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtkWhForaPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtkWhForaPonta.Location = New System.Drawing.Point(390, 78)
        Me.txtkWhForaPonta.MaxLength = 50
        Me.txtkWhForaPonta.Name = "txtkWhForaPonta"
        Me.txtkWhForaPonta.ReadOnly = True
        Me.txtkWhForaPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtkWhForaPonta.Size = New System.Drawing.Size(95, 21)
        Me.txtkWhForaPonta.TabIndex = 78
        Me.txtkWhForaPonta.TabStop = False
        Me.txtkWhForaPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_24
        '
        Me._lblAux_24.AutoSize = True
        Me._lblAux_24.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_24.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_24, CType(24, Short))
        Me._lblAux_24.Location = New System.Drawing.Point(6, 81)
        Me._lblAux_24.Name = "_lblAux_24"
        Me._lblAux_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_24.Size = New System.Drawing.Size(64, 13)
        Me._lblAux_24.TabIndex = 74
        Me._lblAux_24.Text = "Fora Ponta:"
        '
        '_lblAux_25
        '
        Me._lblAux_25.AutoSize = True
        Me._lblAux_25.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_25.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_25, CType(25, Short))
        Me._lblAux_25.Location = New System.Drawing.Point(387, 8)
        Me._lblAux_25.Name = "_lblAux_25"
        Me._lblAux_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_25.Size = New System.Drawing.Size(32, 13)
        Me._lblAux_25.TabIndex = 63
        Me._lblAux_25.Text = "kWh:"
        '
        '_lblAux_26
        '
        Me._lblAux_26.AutoSize = True
        Me._lblAux_26.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_26.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_26, CType(26, Short))
        Me._lblAux_26.Location = New System.Drawing.Point(6, 54)
        Me._lblAux_26.Name = "_lblAux_26"
        Me._lblAux_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_26.Size = New System.Drawing.Size(75, 13)
        Me._lblAux_26.TabIndex = 69
        Me._lblAux_26.Text = "Intermediário:"
        '
        '_lblAux_27
        '
        Me._lblAux_27.AutoSize = True
        Me._lblAux_27.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_27.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_27, CType(27, Short))
        Me._lblAux_27.Location = New System.Drawing.Point(6, 27)
        Me._lblAux_27.Name = "_lblAux_27"
        Me._lblAux_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_27.Size = New System.Drawing.Size(39, 13)
        Me._lblAux_27.TabIndex = 64
        Me._lblAux_27.Text = "Ponta:"
        '
        '_lblAux_28
        '
        Me._lblAux_28.AutoSize = True
        Me._lblAux_28.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_28.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_28, CType(28, Short))
        Me._lblAux_28.Location = New System.Drawing.Point(84, 8)
        Me._lblAux_28.Name = "_lblAux_28"
        Me._lblAux_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_28.Size = New System.Drawing.Size(50, 13)
        Me._lblAux_28.TabIndex = 60
        Me._lblAux_28.Text = "Anterior:"
        '
        '_lblAux_29
        '
        Me._lblAux_29.AutoSize = True
        Me._lblAux_29.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_29.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_29.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_29, CType(29, Short))
        Me._lblAux_29.Location = New System.Drawing.Point(185, 8)
        Me._lblAux_29.Name = "_lblAux_29"
        Me._lblAux_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_29.Size = New System.Drawing.Size(36, 13)
        Me._lblAux_29.TabIndex = 61
        Me._lblAux_29.Text = "Atual:"
        '
        '_lblAux_30
        '
        Me._lblAux_30.AutoSize = True
        Me._lblAux_30.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_30.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_30.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_30, CType(30, Short))
        Me._lblAux_30.Location = New System.Drawing.Point(286, 8)
        Me._lblAux_30.Name = "_lblAux_30"
        Me._lblAux_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_30.Size = New System.Drawing.Size(49, 13)
        Me._lblAux_30.TabIndex = 62
        Me._lblAux_30.Text = "Resíduo:"
        '
        '_lblGenerico_0
        '
        Me._lblGenerico_0.AutoSize = True
        Me._lblGenerico_0.BackColor = System.Drawing.Color.Transparent
        Me._lblGenerico_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenerico_0.Dock = System.Windows.Forms.DockStyle.Top
        Me._lblGenerico_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblGenerico_0.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblGenerico.SetIndex(Me._lblGenerico_0, CType(0, Short))
        Me._lblGenerico_0.Location = New System.Drawing.Point(0, 0)
        Me._lblGenerico_0.Name = "_lblGenerico_0"
        Me._lblGenerico_0.Padding = New System.Windows.Forms.Padding(3)
        Me._lblGenerico_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenerico_0.Size = New System.Drawing.Size(88, 19)
        Me._lblGenerico_0.TabIndex = 58
        Me._lblGenerico_0.Text = "Tarifa Branca"
        '
        'cmdIrrigante
        '
        Me.cmdIrrigante.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIrrigante.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIrrigante.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIrrigante.Location = New System.Drawing.Point(1100, 48)
        Me.cmdIrrigante.Name = "cmdIrrigante"
        Me.cmdIrrigante.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIrrigante.Size = New System.Drawing.Size(55, 30)
        Me.cmdIrrigante.TabIndex = 19
        Me.cmdIrrigante.Text = "Irri&gante"
        Me.cmdIrrigante.UseVisualStyleBackColor = False
        '
        'fmeIrrigante
        '
        Me.fmeIrrigante.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.fmeIrrigante.Controls.Add(Me._FrameGenerico_5)
        Me.fmeIrrigante.Controls.Add(Me._lblGenerico_19)
        Me.fmeIrrigante.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmeIrrigante.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeIrrigante.Location = New System.Drawing.Point(28, 313)
        Me.fmeIrrigante.Name = "fmeIrrigante"
        Me.fmeIrrigante.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeIrrigante.Size = New System.Drawing.Size(494, 105)
        Me.fmeIrrigante.TabIndex = 44
        Me.fmeIrrigante.Visible = False
        '
        '_FrameGenerico_5
        '
        Me._FrameGenerico_5.BackColor = System.Drawing.SystemColors.Control
        Me._FrameGenerico_5.Controls.Add(Me.Label1)
        Me._FrameGenerico_5.Controls.Add(Me.cmdFecharIrrigante)
        Me._FrameGenerico_5.Controls.Add(Me.cmdOkIrrigante)
        Me._FrameGenerico_5.Controls.Add(Me.txtIrriganteResiduo)
        Me._FrameGenerico_5.Controls.Add(Me.txtIrrigantekWh)
        Me._FrameGenerico_5.Controls.Add(Me.txtIrriganteLAtual)
        Me._FrameGenerico_5.Controls.Add(Me.txtIrriganteLAnt)
        Me._FrameGenerico_5.Controls.Add(Me._lblAux_21)
        Me._FrameGenerico_5.Controls.Add(Me._lblAux_20)
        Me._FrameGenerico_5.Controls.Add(Me._lblAux_19)
        Me._FrameGenerico_5.Controls.Add(Me._lblAux_18)
        Me._FrameGenerico_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._FrameGenerico_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FrameGenerico_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameGenerico.SetIndex(Me._FrameGenerico_5, CType(5, Short))
        Me._FrameGenerico_5.Location = New System.Drawing.Point(0, 19)
        Me._FrameGenerico_5.Name = "_FrameGenerico_5"
        Me._FrameGenerico_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FrameGenerico_5.Size = New System.Drawing.Size(494, 86)
        Me._FrameGenerico_5.TabIndex = 46
        Me._FrameGenerico_5.Text = "Selecione a ocorrência:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label1.Location = New System.Drawing.Point(6, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 81
        Me.Label1.Text = "kWh Irrigante:"
        '
        'cmdFecharIrrigante
        '
        Me.cmdFecharIrrigante.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFecharIrrigante.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFecharIrrigante.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFecharIrrigante.Location = New System.Drawing.Point(412, 51)
        Me.cmdFecharIrrigante.Name = "cmdFecharIrrigante"
        Me.cmdFecharIrrigante.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFecharIrrigante.Size = New System.Drawing.Size(73, 25)
        Me.cmdFecharIrrigante.TabIndex = 56
        Me.cmdFecharIrrigante.Text = "&Cancelar"
        Me.cmdFecharIrrigante.UseVisualStyleBackColor = False
        '
        'cmdOkIrrigante
        '
        Me.cmdOkIrrigante.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOkIrrigante.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOkIrrigante.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOkIrrigante.Location = New System.Drawing.Point(333, 51)
        Me.cmdOkIrrigante.Name = "cmdOkIrrigante"
        Me.cmdOkIrrigante.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOkIrrigante.Size = New System.Drawing.Size(73, 25)
        Me.cmdOkIrrigante.TabIndex = 55
        Me.cmdOkIrrigante.Text = "&Ok"
        Me.cmdOkIrrigante.UseVisualStyleBackColor = False
        '
        'txtIrriganteResiduo
        '
        Me.txtIrriganteResiduo.AcceptsReturn = True
        Me.txtIrriganteResiduo.BackColor = System.Drawing.SystemColors.Window
        Me.txtIrriganteResiduo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIrriganteResiduo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIrriganteResiduo.Location = New System.Drawing.Point(289, 24)
        Me.txtIrriganteResiduo.MaxLength = 50
        Me.txtIrriganteResiduo.Name = "txtIrriganteResiduo"
        Me.txtIrriganteResiduo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIrriganteResiduo.Size = New System.Drawing.Size(95, 21)
        Me.txtIrriganteResiduo.TabIndex = 52
        Me.txtIrriganteResiduo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIrrigantekWh
        '
        Me.txtIrrigantekWh.AcceptsReturn = True
        Me.txtIrrigantekWh.BackColor = System.Drawing.SystemColors.Window
        Me.txtIrrigantekWh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIrrigantekWh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIrrigantekWh.Location = New System.Drawing.Point(390, 24)
        Me.txtIrrigantekWh.MaxLength = 0
        Me.txtIrrigantekWh.Name = "txtIrrigantekWh"
        Me.txtIrrigantekWh.ReadOnly = True
        Me.txtIrrigantekWh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIrrigantekWh.Size = New System.Drawing.Size(95, 21)
        Me.txtIrrigantekWh.TabIndex = 54
        Me.txtIrrigantekWh.TabStop = False
        Me.txtIrrigantekWh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIrriganteLAtual
        '
        Me.txtIrriganteLAtual.AcceptsReturn = True
        Me.txtIrriganteLAtual.BackColor = System.Drawing.SystemColors.Window
        Me.txtIrriganteLAtual.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIrriganteLAtual.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIrriganteLAtual.Location = New System.Drawing.Point(188, 24)
        Me.txtIrriganteLAtual.MaxLength = 50
        Me.txtIrriganteLAtual.Name = "txtIrriganteLAtual"
        Me.txtIrriganteLAtual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIrriganteLAtual.Size = New System.Drawing.Size(95, 21)
        Me.txtIrriganteLAtual.TabIndex = 50
        Me.txtIrriganteLAtual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIrriganteLAnt
        '
        Me.txtIrriganteLAnt.AcceptsReturn = True
        Me.txtIrriganteLAnt.BackColor = System.Drawing.SystemColors.Window
        Me.txtIrriganteLAnt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIrriganteLAnt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIrriganteLAnt.Location = New System.Drawing.Point(87, 24)
        Me.txtIrriganteLAnt.MaxLength = 50
        Me.txtIrriganteLAnt.Name = "txtIrriganteLAnt"
        Me.txtIrriganteLAnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIrriganteLAnt.Size = New System.Drawing.Size(95, 21)
        Me.txtIrriganteLAnt.TabIndex = 48
        Me.txtIrriganteLAnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_21
        '
        Me._lblAux_21.AutoSize = True
        Me._lblAux_21.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_21.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_21, CType(21, Short))
        Me._lblAux_21.Location = New System.Drawing.Point(286, 8)
        Me._lblAux_21.Name = "_lblAux_21"
        Me._lblAux_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_21.Size = New System.Drawing.Size(49, 13)
        Me._lblAux_21.TabIndex = 51
        Me._lblAux_21.Text = "Residuo:"
        '
        '_lblAux_20
        '
        Me._lblAux_20.AutoSize = True
        Me._lblAux_20.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_20.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_20, CType(20, Short))
        Me._lblAux_20.Location = New System.Drawing.Point(387, 8)
        Me._lblAux_20.Name = "_lblAux_20"
        Me._lblAux_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_20.Size = New System.Drawing.Size(32, 13)
        Me._lblAux_20.TabIndex = 53
        Me._lblAux_20.Text = "kWh:"
        '
        '_lblAux_19
        '
        Me._lblAux_19.AutoSize = True
        Me._lblAux_19.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_19.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_19, CType(19, Short))
        Me._lblAux_19.Location = New System.Drawing.Point(185, 8)
        Me._lblAux_19.Name = "_lblAux_19"
        Me._lblAux_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_19.Size = New System.Drawing.Size(36, 13)
        Me._lblAux_19.TabIndex = 49
        Me._lblAux_19.Text = "Atual:"
        '
        '_lblAux_18
        '
        Me._lblAux_18.AutoSize = True
        Me._lblAux_18.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_18.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_18, CType(18, Short))
        Me._lblAux_18.Location = New System.Drawing.Point(84, 8)
        Me._lblAux_18.Name = "_lblAux_18"
        Me._lblAux_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_18.Size = New System.Drawing.Size(50, 13)
        Me._lblAux_18.TabIndex = 47
        Me._lblAux_18.Text = "Anterior:"
        '
        '_lblGenerico_19
        '
        Me._lblGenerico_19.AutoSize = True
        Me._lblGenerico_19.BackColor = System.Drawing.Color.Transparent
        Me._lblGenerico_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenerico_19.Dock = System.Windows.Forms.DockStyle.Top
        Me._lblGenerico_19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblGenerico_19.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblGenerico.SetIndex(Me._lblGenerico_19, CType(19, Short))
        Me._lblGenerico_19.Location = New System.Drawing.Point(0, 0)
        Me._lblGenerico_19.Name = "_lblGenerico_19"
        Me._lblGenerico_19.Padding = New System.Windows.Forms.Padding(3)
        Me._lblGenerico_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenerico_19.Size = New System.Drawing.Size(128, 19)
        Me._lblGenerico_19.TabIndex = 45
        Me._lblGenerico_19.Text = "Irrigante/Aquicultor"
        '
        'cmdReverso
        '
        Me.cmdReverso.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReverso.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReverso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReverso.Location = New System.Drawing.Point(1039, 12)
        Me.cmdReverso.Name = "cmdReverso"
        Me.cmdReverso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReverso.Size = New System.Drawing.Size(55, 30)
        Me.cmdReverso.TabIndex = 18
        Me.cmdReverso.Text = "&Reverso"
        Me.cmdReverso.UseVisualStyleBackColor = False
        '
        'fmeReverso
        '
        Me.fmeReverso.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.fmeReverso.Controls.Add(Me._fmeAux_2)
        Me.fmeReverso.Controls.Add(Me._lblAux_11)
        Me.fmeReverso.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmeReverso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeReverso.Location = New System.Drawing.Point(28, 205)
        Me.fmeReverso.Name = "fmeReverso"
        Me.fmeReverso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeReverso.Size = New System.Drawing.Size(494, 105)
        Me.fmeReverso.TabIndex = 31
        Me.fmeReverso.Visible = False
        '
        '_fmeAux_2
        '
        Me._fmeAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_2.Controls.Add(Me.Label2)
        Me._fmeAux_2.Controls.Add(Me.cmdReversoFechar)
        Me._fmeAux_2.Controls.Add(Me.cmdReversoOk)
        Me._fmeAux_2.Controls.Add(Me.txtReversoResiduo)
        Me._fmeAux_2.Controls.Add(Me.txtReversoLAnt)
        Me._fmeAux_2.Controls.Add(Me._lblAux_12)
        Me._fmeAux_2.Controls.Add(Me._lblAux_13)
        Me._fmeAux_2.Controls.Add(Me.txtReversokWh)
        Me._fmeAux_2.Controls.Add(Me._lblAux_14)
        Me._fmeAux_2.Controls.Add(Me.txtReversoLAtual)
        Me._fmeAux_2.Controls.Add(Me._lblAux_17)
        Me._fmeAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._fmeAux_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._fmeAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fmeAux_2.Location = New System.Drawing.Point(0, 19)
        Me._fmeAux_2.Name = "_fmeAux_2"
        Me._fmeAux_2.Padding = New System.Windows.Forms.Padding(3)
        Me._fmeAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_2.Size = New System.Drawing.Size(494, 86)
        Me._fmeAux_2.TabIndex = 57
        Me._fmeAux_2.Text = "Selecione a ocorrência:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label2.Location = New System.Drawing.Point(6, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 82
        Me.Label2.Text = "kWh Injetado:"
        '
        'cmdReversoFechar
        '
        Me.cmdReversoFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReversoFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReversoFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReversoFechar.Location = New System.Drawing.Point(412, 51)
        Me.cmdReversoFechar.Name = "cmdReversoFechar"
        Me.cmdReversoFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReversoFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdReversoFechar.TabIndex = 43
        Me.cmdReversoFechar.Text = "&Cancelar"
        Me.cmdReversoFechar.UseVisualStyleBackColor = False
        '
        'cmdReversoOk
        '
        Me.cmdReversoOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReversoOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReversoOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReversoOk.Location = New System.Drawing.Point(333, 51)
        Me.cmdReversoOk.Name = "cmdReversoOk"
        Me.cmdReversoOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReversoOk.Size = New System.Drawing.Size(73, 25)
        Me.cmdReversoOk.TabIndex = 42
        Me.cmdReversoOk.Text = "&Ok"
        Me.cmdReversoOk.UseVisualStyleBackColor = False
        '
        'txtReversoResiduo
        '
        Me.txtReversoResiduo.AcceptsReturn = True
        Me.txtReversoResiduo.BackColor = System.Drawing.SystemColors.Window
        Me.txtReversoResiduo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReversoResiduo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReversoResiduo.Location = New System.Drawing.Point(289, 24)
        Me.txtReversoResiduo.MaxLength = 50
        Me.txtReversoResiduo.Name = "txtReversoResiduo"
        Me.txtReversoResiduo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReversoResiduo.Size = New System.Drawing.Size(95, 21)
        Me.txtReversoResiduo.TabIndex = 39
        Me.txtReversoResiduo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtReversoLAnt
        '
        Me.txtReversoLAnt.AcceptsReturn = True
        Me.txtReversoLAnt.BackColor = System.Drawing.SystemColors.Window
        Me.txtReversoLAnt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReversoLAnt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReversoLAnt.Location = New System.Drawing.Point(87, 24)
        Me.txtReversoLAnt.MaxLength = 50
        Me.txtReversoLAnt.Name = "txtReversoLAnt"
        Me.txtReversoLAnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReversoLAnt.Size = New System.Drawing.Size(95, 21)
        Me.txtReversoLAnt.TabIndex = 35
        Me.txtReversoLAnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_12
        '
        Me._lblAux_12.AutoSize = True
        Me._lblAux_12.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_12.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
        Me._lblAux_12.Location = New System.Drawing.Point(84, 8)
        Me._lblAux_12.Name = "_lblAux_12"
        Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_12.Size = New System.Drawing.Size(50, 13)
        Me._lblAux_12.TabIndex = 34
        Me._lblAux_12.Text = "Anterior:"
        '
        '_lblAux_13
        '
        Me._lblAux_13.AutoSize = True
        Me._lblAux_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_13.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
        Me._lblAux_13.Location = New System.Drawing.Point(185, 8)
        Me._lblAux_13.Name = "_lblAux_13"
        Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_13.Size = New System.Drawing.Size(36, 13)
        Me._lblAux_13.TabIndex = 36
        Me._lblAux_13.Text = "Atual:"
        '
        'txtReversokWh
        '
        Me.txtReversokWh.AcceptsReturn = True
        Me.txtReversokWh.BackColor = System.Drawing.SystemColors.Window
        Me.txtReversokWh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReversokWh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReversokWh.Location = New System.Drawing.Point(390, 24)
        Me.txtReversokWh.MaxLength = 0
        Me.txtReversokWh.Name = "txtReversokWh"
        Me.txtReversokWh.ReadOnly = True
        Me.txtReversokWh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReversokWh.Size = New System.Drawing.Size(95, 21)
        Me.txtReversokWh.TabIndex = 41
        Me.txtReversokWh.TabStop = False
        Me.txtReversokWh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_14
        '
        Me._lblAux_14.AutoSize = True
        Me._lblAux_14.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_14.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
        Me._lblAux_14.Location = New System.Drawing.Point(387, 8)
        Me._lblAux_14.Name = "_lblAux_14"
        Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_14.Size = New System.Drawing.Size(32, 13)
        Me._lblAux_14.TabIndex = 40
        Me._lblAux_14.Text = "kWh:"
        '
        'txtReversoLAtual
        '
        Me.txtReversoLAtual.AcceptsReturn = True
        Me.txtReversoLAtual.BackColor = System.Drawing.SystemColors.Window
        Me.txtReversoLAtual.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReversoLAtual.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReversoLAtual.Location = New System.Drawing.Point(188, 24)
        Me.txtReversoLAtual.MaxLength = 50
        Me.txtReversoLAtual.Name = "txtReversoLAtual"
        Me.txtReversoLAtual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReversoLAtual.Size = New System.Drawing.Size(95, 21)
        Me.txtReversoLAtual.TabIndex = 37
        Me.txtReversoLAtual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_17
        '
        Me._lblAux_17.AutoSize = True
        Me._lblAux_17.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_17.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_17, CType(17, Short))
        Me._lblAux_17.Location = New System.Drawing.Point(286, 8)
        Me._lblAux_17.Name = "_lblAux_17"
        Me._lblAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_17.Size = New System.Drawing.Size(49, 13)
        Me._lblAux_17.TabIndex = 38
        Me._lblAux_17.Text = "Residuo:"
        '
        '_lblAux_11
        '
        Me._lblAux_11.AutoSize = True
        Me._lblAux_11.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_11.Dock = System.Windows.Forms.DockStyle.Top
        Me._lblAux_11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
        Me._lblAux_11.Location = New System.Drawing.Point(0, 0)
        Me._lblAux_11.Name = "_lblAux_11"
        Me._lblAux_11.Padding = New System.Windows.Forms.Padding(3)
        Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_11.Size = New System.Drawing.Size(94, 19)
        Me._lblAux_11.TabIndex = 32
        Me._lblAux_11.Text = "Micro Geração"
        '
        'fmeImpressao
        '
        Me.fmeImpressao.BackColor = System.Drawing.SystemColors.Control
        Me.fmeImpressao.Controls.Add(Me.cmbRotaIni)
        Me.fmeImpressao.Controls.Add(Me.cmbRotaFim)
        Me.fmeImpressao.Controls.Add(Me._lblAux_3)
        Me.fmeImpressao.Controls.Add(Me._lblAux_4)
        Me.fmeImpressao.Controls.Add(Me.cmdImprimir)
        Me.fmeImpressao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeImpressao.Location = New System.Drawing.Point(848, 12)
        Me.fmeImpressao.Name = "fmeImpressao"
        Me.fmeImpressao.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeImpressao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeImpressao.Size = New System.Drawing.Size(185, 69)
        Me.fmeImpressao.TabIndex = 7
        Me.fmeImpressao.TabStop = False
        Me.fmeImpressao.Text = "Impressão Caderno de Leitura"
        '
        'cmbRotaIni
        '
        Me.cmbRotaIni.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRotaIni.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRotaIni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRotaIni.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRotaIni.Location = New System.Drawing.Point(42, 15)
        Me.cmbRotaIni.Name = "cmbRotaIni"
        Me.cmbRotaIni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRotaIni.Size = New System.Drawing.Size(61, 21)
        Me.cmbRotaIni.TabIndex = 10
        '
        'cmbRotaFim
        '
        Me.cmbRotaFim.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRotaFim.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRotaFim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRotaFim.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRotaFim.Location = New System.Drawing.Point(42, 37)
        Me.cmbRotaFim.Name = "cmbRotaFim"
        Me.cmbRotaFim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRotaFim.Size = New System.Drawing.Size(61, 21)
        Me.cmbRotaFim.TabIndex = 11
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(5, 18)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(36, 13)
        Me._lblAux_3.TabIndex = 8
        Me._lblAux_3.Text = "Inicio:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(5, 37)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(27, 13)
        Me._lblAux_4.TabIndex = 9
        Me._lblAux_4.Text = "Fim:"
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Image = My.Resources.Resources.Impressora32x32
        Me.cmdImprimir.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdImprimir.Location = New System.Drawing.Point(108, 13)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(72, 48)
        Me.cmdImprimir.TabIndex = 16
        Me.cmdImprimir.Text = "&Imprimir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'chkpercentualbaixo
        '
        Me.chkpercentualbaixo.AutoSize = True
        Me.chkpercentualbaixo.Location = New System.Drawing.Point(299, 10)
        Me.chkpercentualbaixo.Name = "chkpercentualbaixo"
        Me.chkpercentualbaixo.Size = New System.Drawing.Size(79, 17)
        Me.chkpercentualbaixo.TabIndex = 101
        Me.chkpercentualbaixo.Text = "CheckBox1"
        Me.chkpercentualbaixo.UseVisualStyleBackColor = True
        '
        'chkpercentual
        '
        Me.chkpercentual.AutoSize = True
        Me.chkpercentual.Location = New System.Drawing.Point(299, 30)
        Me.chkpercentual.Name = "chkpercentual"
        Me.chkpercentual.Size = New System.Drawing.Size(79, 17)
        Me.chkpercentual.TabIndex = 100
        Me.chkpercentual.Text = "CheckBox1"
        Me.chkpercentual.UseVisualStyleBackColor = True
        '
        'chkLigados
        '
        Me.chkLigados.BackColor = System.Drawing.SystemColors.Control
        Me.chkLigados.Checked = True
        Me.chkLigados.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLigados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLigados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLigados.Location = New System.Drawing.Point(5, 26)
        Me.chkLigados.Name = "chkLigados"
        Me.chkLigados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLigados.Size = New System.Drawing.Size(65, 21)
        Me.chkLigados.TabIndex = 98
        Me.chkLigados.Text = "Ligados"
        Me.chkLigados.UseVisualStyleBackColor = False
        '
        'chkLeituraAnt
        '
        Me.chkLeituraAnt.BackColor = System.Drawing.SystemColors.Control
        Me.chkLeituraAnt.Checked = True
        Me.chkLeituraAnt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLeituraAnt.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLeituraAnt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLeituraAnt.Location = New System.Drawing.Point(84, 23)
        Me.chkLeituraAnt.Name = "chkLeituraAnt"
        Me.chkLeituraAnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLeituraAnt.Size = New System.Drawing.Size(95, 26)
        Me.chkLeituraAnt.TabIndex = 97
        Me.chkLeituraAnt.Text = "Leitura Ant."
        Me.chkLeituraAnt.UseVisualStyleBackColor = False
        '
        'chkInativos
        '
        Me.chkInativos.BackColor = System.Drawing.SystemColors.Control
        Me.chkInativos.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkInativos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkInativos.Location = New System.Drawing.Point(84, 10)
        Me.chkInativos.Name = "chkInativos"
        Me.chkInativos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkInativos.Size = New System.Drawing.Size(95, 19)
        Me.chkInativos.TabIndex = 14
        Me.chkInativos.Text = "Desativados"
        Me.chkInativos.UseVisualStyleBackColor = False
        '
        'chkCortados
        '
        Me.chkCortados.BackColor = System.Drawing.SystemColors.Control
        Me.chkCortados.Checked = True
        Me.chkCortados.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCortados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCortados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCortados.Location = New System.Drawing.Point(5, 44)
        Me.chkCortados.Name = "chkCortados"
        Me.chkCortados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCortados.Size = New System.Drawing.Size(71, 21)
        Me.chkCortados.TabIndex = 13
        Me.chkCortados.Text = "Cortados"
        Me.chkCortados.UseVisualStyleBackColor = False
        '
        'chkDesligados
        '
        Me.chkDesligados.BackColor = System.Drawing.SystemColors.Control
        Me.chkDesligados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDesligados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDesligados.Location = New System.Drawing.Point(5, 10)
        Me.chkDesligados.Name = "chkDesligados"
        Me.chkDesligados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDesligados.Size = New System.Drawing.Size(77, 17)
        Me.chkDesligados.TabIndex = 12
        Me.chkDesligados.Text = "Desligados"
        Me.chkDesligados.UseVisualStyleBackColor = False
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.cmbDiaVenc)
        Me._fmeAux_0.Controls.Add(Me.cmbRota)
        Me._fmeAux_0.Controls.Add(Me.dtpLeitura)
        Me._fmeAux_0.Controls.Add(Me.dtpLeituraAnt)
        Me._fmeAux_0.Controls.Add(Me._lblAux_23)
        Me._fmeAux_0.Controls.Add(Me._lblAux_1)
        Me._fmeAux_0.Controls.Add(Me._lblAux_2)
        Me._fmeAux_0.Controls.Add(Me._lblAux_0)
        Me._fmeAux_0.Controls.Add(Me.cmdBusca)
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(12, 12)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(320, 69)
        Me._fmeAux_0.TabIndex = 0
        Me._fmeAux_0.TabStop = False
        '
        'cmbDiaVenc
        '
        Me.cmbDiaVenc.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDiaVenc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDiaVenc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiaVenc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDiaVenc.Location = New System.Drawing.Point(41, 41)
        Me.cmbDiaVenc.Name = "cmbDiaVenc"
        Me.cmbDiaVenc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDiaVenc.Size = New System.Drawing.Size(61, 21)
        Me.cmbDiaVenc.Sorted = True
        Me.cmbDiaVenc.TabIndex = 4
        '
        'cmbRota
        '
        Me.cmbRota.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRota.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRota.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRota.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRota.Location = New System.Drawing.Point(41, 14)
        Me.cmbRota.Name = "cmbRota"
        Me.cmbRota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRota.Size = New System.Drawing.Size(61, 21)
        Me.cmbRota.TabIndex = 2
        '
        'dtpLeitura
        '
        Me.dtpLeitura.CustomFormat = "dd/MM/yyyy"
        Me.dtpLeitura.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpLeitura.Location = New System.Drawing.Point(148, 12)
        Me.dtpLeitura.Name = "dtpLeitura"
        Me.dtpLeitura.Size = New System.Drawing.Size(79, 21)
        Me.dtpLeitura.TabIndex = 6
        '
        'dtpLeituraAnt
        '
        Me.dtpLeituraAnt.CustomFormat = "dd/MM/yyyy"
        Me.dtpLeituraAnt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpLeituraAnt.Location = New System.Drawing.Point(148, 40)
        Me.dtpLeituraAnt.Name = "dtpLeituraAnt"
        Me.dtpLeituraAnt.Size = New System.Drawing.Size(79, 21)
        Me.dtpLeituraAnt.TabIndex = 95
        '
        '_lblAux_23
        '
        Me._lblAux_23.AutoSize = True
        Me._lblAux_23.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_23.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_23, CType(23, Short))
        Me._lblAux_23.Location = New System.Drawing.Point(111, 44)
        Me._lblAux_23.Name = "_lblAux_23"
        Me._lblAux_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_23.Size = New System.Drawing.Size(32, 13)
        Me._lblAux_23.TabIndex = 96
        Me._lblAux_23.Text = "Ant.:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(4, 46)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(38, 13)
        Me._lblAux_1.TabIndex = 3
        Me._lblAux_1.Text = "Vecto:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(111, 16)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(36, 13)
        Me._lblAux_2.TabIndex = 5
        Me._lblAux_2.Text = "Atual:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(4, 18)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(34, 13)
        Me._lblAux_0.TabIndex = 1
        Me._lblAux_0.Text = "Rota:"
        '
        'cmdBusca
        '
        Me.cmdBusca.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBusca.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBusca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBusca.Image = My.Resources.Resources.page_search
        Me.cmdBusca.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBusca.Location = New System.Drawing.Point(233, 13)
        Me.cmdBusca.Name = "cmdBusca"
        Me.cmdBusca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBusca.Size = New System.Drawing.Size(80, 45)
        Me.cmdBusca.TabIndex = 15
        Me.cmdBusca.Text = "&Buscar"
        Me.cmdBusca.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBusca.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = My.Resources.Resources.cancel
        Me.cmdFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFechar.Location = New System.Drawing.Point(1142, 609)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(70, 26)
        Me.cmdFechar.TabIndex = 22
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGravar.Image = My.Resources.Resources.accept
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(754, 18)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGravar.Size = New System.Drawing.Size(88, 63)
        Me.cmdGravar.TabIndex = 21
        Me.cmdGravar.Text = "&Salvar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'fmeOcorrencias
        '
        Me.fmeOcorrencias.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.fmeOcorrencias.Controls.Add(Me._fmeAux_1)
        Me.fmeOcorrencias.Controls.Add(Me._lblAux_5)
        Me.fmeOcorrencias.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmeOcorrencias.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeOcorrencias.Location = New System.Drawing.Point(25, 97)
        Me.fmeOcorrencias.Name = "fmeOcorrencias"
        Me.fmeOcorrencias.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeOcorrencias.Size = New System.Drawing.Size(494, 105)
        Me.fmeOcorrencias.TabIndex = 24
        Me.fmeOcorrencias.Visible = False
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me.cmbOcorMedia)
        Me._fmeAux_1.Controls.Add(Me.cmdFecharOcorrencias)
        Me._fmeAux_1.Controls.Add(Me.cmdOkOcorrencias)
        Me._fmeAux_1.Controls.Add(Me.lblSelecionarOcorrencia)
        Me._fmeAux_1.Controls.Add(Me.cmbOcorrencia)
        Me._fmeAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._fmeAux_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fmeAux_1.Location = New System.Drawing.Point(0, 19)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(494, 86)
        Me._fmeAux_1.TabIndex = 47
        Me._fmeAux_1.Text = "Selecione a ocorrência:"
        '
        'cmbOcorMedia
        '
        Me.cmbOcorMedia.BackColor = System.Drawing.SystemColors.Window
        Me.cmbOcorMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbOcorMedia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOcorMedia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbOcorMedia.Location = New System.Drawing.Point(9, 51)
        Me.cmbOcorMedia.Name = "cmbOcorMedia"
        Me.cmbOcorMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbOcorMedia.Size = New System.Drawing.Size(318, 21)
        Me.cmbOcorMedia.TabIndex = 28
        Me.cmbOcorMedia.TabStop = False
        Me.cmbOcorMedia.Visible = False
        '
        'cmdFecharOcorrencias
        '
        Me.cmdFecharOcorrencias.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFecharOcorrencias.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFecharOcorrencias.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFecharOcorrencias.Location = New System.Drawing.Point(412, 51)
        Me.cmdFecharOcorrencias.Name = "cmdFecharOcorrencias"
        Me.cmdFecharOcorrencias.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFecharOcorrencias.Size = New System.Drawing.Size(73, 25)
        Me.cmdFecharOcorrencias.TabIndex = 30
        Me.cmdFecharOcorrencias.Text = "&Cancelar"
        Me.cmdFecharOcorrencias.UseVisualStyleBackColor = False
        '
        'cmdOkOcorrencias
        '
        Me.cmdOkOcorrencias.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOkOcorrencias.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOkOcorrencias.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOkOcorrencias.Location = New System.Drawing.Point(333, 51)
        Me.cmdOkOcorrencias.Name = "cmdOkOcorrencias"
        Me.cmdOkOcorrencias.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOkOcorrencias.Size = New System.Drawing.Size(73, 25)
        Me.cmdOkOcorrencias.TabIndex = 29
        Me.cmdOkOcorrencias.Text = "&Ok"
        Me.cmdOkOcorrencias.UseVisualStyleBackColor = False
        '
        'lblSelecionarOcorrencia
        '
        Me.lblSelecionarOcorrencia.AutoSize = True
        Me.lblSelecionarOcorrencia.BackColor = System.Drawing.SystemColors.Control
        Me.lblSelecionarOcorrencia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelecionarOcorrencia.ForeColor = System.Drawing.SystemColors.MenuText
        Me.lblSelecionarOcorrencia.Location = New System.Drawing.Point(6, 8)
        Me.lblSelecionarOcorrencia.Name = "lblSelecionarOcorrencia"
        Me.lblSelecionarOcorrencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelecionarOcorrencia.Size = New System.Drawing.Size(120, 13)
        Me.lblSelecionarOcorrencia.TabIndex = 47
        Me.lblSelecionarOcorrencia.Text = "Selecione a Ocorrencia:"
        '
        'cmbOcorrencia
        '
        Me.cmbOcorrencia.BackColor = System.Drawing.SystemColors.Window
        Me.cmbOcorrencia.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbOcorrencia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOcorrencia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbOcorrencia.Location = New System.Drawing.Point(9, 24)
        Me.cmbOcorrencia.Name = "cmbOcorrencia"
        Me.cmbOcorrencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbOcorrencia.Size = New System.Drawing.Size(476, 21)
        Me.cmbOcorrencia.TabIndex = 27
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.Dock = System.Windows.Forms.DockStyle.Top
        Me._lblAux_5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(0, 0)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.Padding = New System.Windows.Forms.Padding(3)
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(80, 19)
        Me._lblAux_5.TabIndex = 25
        Me._lblAux_5.Text = "Ocorrências"
        '
        'cmdOcorrencia
        '
        Me.cmdOcorrencia.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOcorrencia.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOcorrencia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOcorrencia.Location = New System.Drawing.Point(1039, 48)
        Me.cmdOcorrencia.Name = "cmdOcorrencia"
        Me.cmdOcorrencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOcorrencia.Size = New System.Drawing.Size(55, 30)
        Me.cmdOcorrencia.TabIndex = 17
        Me.cmdOcorrencia.Text = "&Ocorrências"
        Me.cmdOcorrencia.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(12, 589)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(1155, 17)
        Me.ProgressBar.TabIndex = 85
        '
        'mfgLeitura
        '
        Me.mfgLeitura.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mfgLeitura.Location = New System.Drawing.Point(12, 92)
        Me.mfgLeitura.Name = "mfgLeitura"
        Me.mfgLeitura.OcxState = CType(resources.GetObject("mfgLeitura.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgLeitura.Size = New System.Drawing.Size(1200, 357)
        Me.mfgLeitura.TabIndex = 23
        '
        'mfgConsumos
        '
        Me.mfgConsumos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mfgConsumos.Location = New System.Drawing.Point(12, 485)
        Me.mfgConsumos.Name = "mfgConsumos"
        Me.mfgConsumos.OcxState = CType(resources.GetObject("mfgConsumos.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgConsumos.Size = New System.Drawing.Size(1200, 80)
        Me.mfgConsumos.TabIndex = 82
        '
        '_lblAux_31
        '
        Me._lblAux_31.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._lblAux_31.AutoSize = True
        Me._lblAux_31.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_31, CType(31, Short))
        Me._lblAux_31.Location = New System.Drawing.Point(514, 619)
        Me._lblAux_31.Name = "_lblAux_31"
        Me._lblAux_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_31.Size = New System.Drawing.Size(70, 13)
        Me._lblAux_31.TabIndex = 98
        Me._lblAux_31.Text = "F9 - Branca"
        '
        '_lblAux_22
        '
        Me._lblAux_22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._lblAux_22.AutoSize = True
        Me._lblAux_22.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_22, CType(22, Short))
        Me._lblAux_22.Location = New System.Drawing.Point(595, 619)
        Me._lblAux_22.Name = "_lblAux_22"
        Me._lblAux_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_22.Size = New System.Drawing.Size(153, 13)
        Me._lblAux_22.TabIndex = 92
        Me._lblAux_22.Text = "F10 - Irrigante/Aqüicultor"
        '
        '_lblAux_16
        '
        Me._lblAux_16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._lblAux_16.AutoSize = True
        Me._lblAux_16.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
        Me._lblAux_16.Location = New System.Drawing.Point(752, 619)
        Me._lblAux_16.Name = "_lblAux_16"
        Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_16.Size = New System.Drawing.Size(119, 13)
        Me._lblAux_16.TabIndex = 93
        Me._lblAux_16.Text = "F11 - Micro Geração"
        '
        '_lblAux_15
        '
        Me._lblAux_15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._lblAux_15.AutoSize = True
        Me._lblAux_15.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
        Me._lblAux_15.Location = New System.Drawing.Point(882, 619)
        Me._lblAux_15.Name = "_lblAux_15"
        Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_15.Size = New System.Drawing.Size(105, 13)
        Me._lblAux_15.TabIndex = 94
        Me._lblAux_15.Text = "F12 - Ocorrências"
        '
        '_lblAux_10
        '
        Me._lblAux_10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._lblAux_10.AutoSize = True
        Me._lblAux_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
        Me._lblAux_10.Location = New System.Drawing.Point(406, 619)
        Me._lblAux_10.Name = "_lblAux_10"
        Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_10.Size = New System.Drawing.Size(95, 13)
        Me._lblAux_10.TabIndex = 91
        Me._lblAux_10.Text = "Menor que 15 dias"
        '
        '_lblAux_9
        '
        Me._lblAux_9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._lblAux_9.AutoSize = True
        Me._lblAux_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
        Me._lblAux_9.Location = New System.Drawing.Point(308, 619)
        Me._lblAux_9.Name = "_lblAux_9"
        Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_9.Size = New System.Drawing.Size(60, 13)
        Me._lblAux_9.TabIndex = 90
        Me._lblAux_9.Text = "Não Ligado"
        '
        '_lblAux_8
        '
        Me._lblAux_8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._lblAux_8.AutoSize = True
        Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(207, 619)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(61, 13)
        Me._lblAux_8.TabIndex = 89
        Me._lblAux_8.Text = "Desativado"
        '
        '_lblAux_7
        '
        Me._lblAux_7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._lblAux_7.AutoSize = True
        Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
        Me._lblAux_7.Location = New System.Drawing.Point(115, 619)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(46, 13)
        Me._lblAux_7.TabIndex = 88
        Me._lblAux_7.Text = "Cortado"
        '
        '_lblAux_6
        '
        Me._lblAux_6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(25, 619)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(53, 13)
        Me._lblAux_6.TabIndex = 87
        Me._lblAux_6.Text = "Desligado"
        '
        'lblLeitOcorrencias
        '
        Me.lblLeitOcorrencias.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLeitOcorrencias.BackColor = System.Drawing.Color.Transparent
        Me.lblLeitOcorrencias.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLeitOcorrencias.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLeitOcorrencias.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeitOcorrencias.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLeitOcorrencias.Location = New System.Drawing.Point(12, 456)
        Me.lblLeitOcorrencias.Name = "lblLeitOcorrencias"
        Me.lblLeitOcorrencias.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLeitOcorrencias.Size = New System.Drawing.Size(1200, 22)
        Me.lblLeitOcorrencias.TabIndex = 81
        Me.lblLeitOcorrencias.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblOcorrencia
        '
        Me.lblOcorrencia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOcorrencia.BackColor = System.Drawing.Color.Transparent
        Me.lblOcorrencia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOcorrencia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOcorrencia.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOcorrencia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblOcorrencia.Location = New System.Drawing.Point(13, 542)
        Me.lblOcorrencia.Name = "lblOcorrencia"
        Me.lblOcorrencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOcorrencia.Size = New System.Drawing.Size(1198, 22)
        Me.lblOcorrencia.TabIndex = 83
        Me.lblOcorrencia.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(12, 568)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(1200, 17)
        Me.lblInfo.TabIndex = 84
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPerc
        '
        Me.lblPerc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(1171, 589)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(41, 17)
        Me.lblPerc.TabIndex = 86
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkBloqueadasFM)
        Me.GroupBox1.Controls.Add(Me.chkMicroGeracao)
        Me.GroupBox1.Controls.Add(Me.chkLeituraZerada)
        Me.GroupBox1.Controls.Add(Me.chkAntMaiorAtual)
        Me.GroupBox1.Controls.Add(Me.chkDesligados)
        Me.GroupBox1.Controls.Add(Me.chkpercentualbaixo)
        Me.GroupBox1.Controls.Add(Me.chkLigados)
        Me.GroupBox1.Controls.Add(Me.chkpercentual)
        Me.GroupBox1.Controls.Add(Me.chkInativos)
        Me.GroupBox1.Controls.Add(Me.chkLeituraAnt)
        Me.GroupBox1.Controls.Add(Me.chkCortados)
        Me.GroupBox1.Location = New System.Drawing.Point(338, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(410, 69)
        Me.GroupBox1.TabIndex = 102
        Me.GroupBox1.TabStop = False
        '
        'chkBloqueadasFM
        '
        Me.chkBloqueadasFM.AutoSize = True
        Me.chkBloqueadasFM.Location = New System.Drawing.Point(171, 46)
        Me.chkBloqueadasFM.Name = "chkBloqueadasFM"
        Me.chkBloqueadasFM.Size = New System.Drawing.Size(137, 17)
        Me.chkBloqueadasFM.TabIndex = 106
        Me.chkBloqueadasFM.Text = "Apenas bloqueadas FM"
        Me.chkBloqueadasFM.UseVisualStyleBackColor = True
        '
        'chkMicroGeracao
        '
        Me.chkMicroGeracao.AutoSize = True
        Me.chkMicroGeracao.Location = New System.Drawing.Point(84, 46)
        Me.chkMicroGeracao.Name = "chkMicroGeracao"
        Me.chkMicroGeracao.Size = New System.Drawing.Size(90, 17)
        Me.chkMicroGeracao.TabIndex = 105
        Me.chkMicroGeracao.Text = "Microgeracao"
        Me.chkMicroGeracao.UseVisualStyleBackColor = True
        '
        'chkLeituraZerada
        '
        Me.chkLeituraZerada.BackColor = System.Drawing.SystemColors.Control
        Me.chkLeituraZerada.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkLeituraZerada.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLeituraZerada.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLeituraZerada.Location = New System.Drawing.Point(171, 29)
        Me.chkLeituraZerada.Name = "chkLeituraZerada"
        Me.chkLeituraZerada.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLeituraZerada.Size = New System.Drawing.Size(128, 21)
        Me.chkLeituraZerada.TabIndex = 104
        Me.chkLeituraZerada.Text = "CheckBox"
        Me.chkLeituraZerada.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkLeituraZerada.UseVisualStyleBackColor = False
        '
        'chkAntMaiorAtual
        '
        Me.chkAntMaiorAtual.BackColor = System.Drawing.SystemColors.Control
        Me.chkAntMaiorAtual.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAntMaiorAtual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAntMaiorAtual.Location = New System.Drawing.Point(171, 8)
        Me.chkAntMaiorAtual.Name = "chkAntMaiorAtual"
        Me.chkAntMaiorAtual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAntMaiorAtual.Size = New System.Drawing.Size(123, 21)
        Me.chkAntMaiorAtual.TabIndex = 103
        Me.chkAntMaiorAtual.Text = "Leitura Ant. > Atual"
        Me.chkAntMaiorAtual.UseVisualStyleBackColor = False
        '
        'cmdFotoEvidencia
        '
        Me.cmdFotoEvidencia.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFotoEvidencia.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFotoEvidencia.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFotoEvidencia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFotoEvidencia.Location = New System.Drawing.Point(1161, 12)
        Me.cmdFotoEvidencia.Name = "cmdFotoEvidencia"
        Me.cmdFotoEvidencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFotoEvidencia.Size = New System.Drawing.Size(55, 30)
        Me.cmdFotoEvidencia.TabIndex = 103
        Me.cmdFotoEvidencia.Text = "&Evidencia"
        Me.cmdFotoEvidencia.UseVisualStyleBackColor = False
        '
        'fmeTarifaBrancaGD
        '
        Me.fmeTarifaBrancaGD.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.fmeTarifaBrancaGD.Controls.Add(Me.Panel2)
        Me.fmeTarifaBrancaGD.Controls.Add(Me.Label10)
        Me.fmeTarifaBrancaGD.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmeTarifaBrancaGD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeTarifaBrancaGD.Location = New System.Drawing.Point(528, 262)
        Me.fmeTarifaBrancaGD.Name = "fmeTarifaBrancaGD"
        Me.fmeTarifaBrancaGD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeTarifaBrancaGD.Size = New System.Drawing.Size(494, 159)
        Me.fmeTarifaBrancaGD.TabIndex = 104
        Me.fmeTarifaBrancaGD.Visible = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.cmdFecharBrancaGD)
        Me.Panel2.Controls.Add(Me.cmdOkBrancaGD)
        Me.Panel2.Controls.Add(Me.txtResInjPonta)
        Me.Panel2.Controls.Add(Me.txtkWhInjPonta)
        Me.Panel2.Controls.Add(Me.txtLeitAtualInjPonta)
        Me.Panel2.Controls.Add(Me.txtLeitAnterInjPonta)
        Me.Panel2.Controls.Add(Me.txtLeitAnterInjIntermediario)
        Me.Panel2.Controls.Add(Me.txtLeitAtualInjIntermediario)
        Me.Panel2.Controls.Add(Me.txtResInjIntermediario)
        Me.Panel2.Controls.Add(Me.txtkWhInjIntermediario)
        Me.Panel2.Controls.Add(Me.txtLeitAnterInjForaPonta)
        Me.Panel2.Controls.Add(Me.txtLeitAtualInjForaPonta)
        Me.Panel2.Controls.Add(Me.txtResInjForaPonta)
        Me.Panel2.Controls.Add(Me.txtkWhInjForaPonta)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel2.Location = New System.Drawing.Point(0, 19)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel2.Size = New System.Drawing.Size(494, 140)
        Me.Panel2.TabIndex = 59
        Me.Panel2.Text = "Selecione a ocorrência:"
        '
        'cmdFecharBrancaGD
        '
        Me.cmdFecharBrancaGD.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFecharBrancaGD.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFecharBrancaGD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFecharBrancaGD.Location = New System.Drawing.Point(412, 105)
        Me.cmdFecharBrancaGD.Name = "cmdFecharBrancaGD"
        Me.cmdFecharBrancaGD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFecharBrancaGD.Size = New System.Drawing.Size(73, 25)
        Me.cmdFecharBrancaGD.TabIndex = 80
        Me.cmdFecharBrancaGD.Text = "&Cancelar"
        Me.cmdFecharBrancaGD.UseVisualStyleBackColor = False
        '
        'cmdOkBrancaGD
        '
        Me.cmdOkBrancaGD.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOkBrancaGD.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOkBrancaGD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOkBrancaGD.Location = New System.Drawing.Point(333, 105)
        Me.cmdOkBrancaGD.Name = "cmdOkBrancaGD"
        Me.cmdOkBrancaGD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOkBrancaGD.Size = New System.Drawing.Size(73, 25)
        Me.cmdOkBrancaGD.TabIndex = 79
        Me.cmdOkBrancaGD.Text = "&Ok"
        Me.cmdOkBrancaGD.UseVisualStyleBackColor = False
        '
        'txtResInjPonta
        '
        Me.txtResInjPonta.AcceptsReturn = True
        Me.txtResInjPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtResInjPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResInjPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtResInjPonta.Location = New System.Drawing.Point(289, 24)
        Me.txtResInjPonta.MaxLength = 50
        Me.txtResInjPonta.Name = "txtResInjPonta"
        Me.txtResInjPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResInjPonta.Size = New System.Drawing.Size(95, 21)
        Me.txtResInjPonta.TabIndex = 67
        Me.txtResInjPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtkWhInjPonta
        '
        Me.txtkWhInjPonta.AcceptsReturn = True
        Me.txtkWhInjPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtkWhInjPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtkWhInjPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtkWhInjPonta.Location = New System.Drawing.Point(390, 24)
        Me.txtkWhInjPonta.MaxLength = 0
        Me.txtkWhInjPonta.Name = "txtkWhInjPonta"
        Me.txtkWhInjPonta.ReadOnly = True
        Me.txtkWhInjPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtkWhInjPonta.Size = New System.Drawing.Size(95, 21)
        Me.txtkWhInjPonta.TabIndex = 68
        Me.txtkWhInjPonta.TabStop = False
        Me.txtkWhInjPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeitAtualInjPonta
        '
        Me.txtLeitAtualInjPonta.AcceptsReturn = True
        Me.txtLeitAtualInjPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeitAtualInjPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeitAtualInjPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeitAtualInjPonta.Location = New System.Drawing.Point(188, 24)
        Me.txtLeitAtualInjPonta.MaxLength = 50
        Me.txtLeitAtualInjPonta.Name = "txtLeitAtualInjPonta"
        Me.txtLeitAtualInjPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeitAtualInjPonta.Size = New System.Drawing.Size(95, 21)
        Me.txtLeitAtualInjPonta.TabIndex = 66
        Me.txtLeitAtualInjPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeitAnterInjPonta
        '
        Me.txtLeitAnterInjPonta.AcceptsReturn = True
        Me.txtLeitAnterInjPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeitAnterInjPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeitAnterInjPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeitAnterInjPonta.Location = New System.Drawing.Point(87, 24)
        Me.txtLeitAnterInjPonta.MaxLength = 50
        Me.txtLeitAnterInjPonta.Name = "txtLeitAnterInjPonta"
        Me.txtLeitAnterInjPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeitAnterInjPonta.Size = New System.Drawing.Size(95, 21)
        Me.txtLeitAnterInjPonta.TabIndex = 65
        Me.txtLeitAnterInjPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeitAnterInjIntermediario
        '
        Me.txtLeitAnterInjIntermediario.AcceptsReturn = True
        Me.txtLeitAnterInjIntermediario.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeitAnterInjIntermediario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeitAnterInjIntermediario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeitAnterInjIntermediario.Location = New System.Drawing.Point(87, 51)
        Me.txtLeitAnterInjIntermediario.MaxLength = 50
        Me.txtLeitAnterInjIntermediario.Name = "txtLeitAnterInjIntermediario"
        Me.txtLeitAnterInjIntermediario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeitAnterInjIntermediario.Size = New System.Drawing.Size(95, 21)
        Me.txtLeitAnterInjIntermediario.TabIndex = 70
        Me.txtLeitAnterInjIntermediario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeitAtualInjIntermediario
        '
        Me.txtLeitAtualInjIntermediario.AcceptsReturn = True
        Me.txtLeitAtualInjIntermediario.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeitAtualInjIntermediario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeitAtualInjIntermediario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeitAtualInjIntermediario.Location = New System.Drawing.Point(188, 51)
        Me.txtLeitAtualInjIntermediario.MaxLength = 50
        Me.txtLeitAtualInjIntermediario.Name = "txtLeitAtualInjIntermediario"
        Me.txtLeitAtualInjIntermediario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeitAtualInjIntermediario.Size = New System.Drawing.Size(95, 21)
        Me.txtLeitAtualInjIntermediario.TabIndex = 71
        Me.txtLeitAtualInjIntermediario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtResInjIntermediario
        '
        Me.txtResInjIntermediario.AcceptsReturn = True
        Me.txtResInjIntermediario.BackColor = System.Drawing.SystemColors.Window
        Me.txtResInjIntermediario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResInjIntermediario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtResInjIntermediario.Location = New System.Drawing.Point(289, 51)
        Me.txtResInjIntermediario.MaxLength = 50
        Me.txtResInjIntermediario.Name = "txtResInjIntermediario"
        Me.txtResInjIntermediario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResInjIntermediario.Size = New System.Drawing.Size(95, 21)
        Me.txtResInjIntermediario.TabIndex = 72
        Me.txtResInjIntermediario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtkWhInjIntermediario
        '
        Me.txtkWhInjIntermediario.AcceptsReturn = True
        Me.txtkWhInjIntermediario.BackColor = System.Drawing.SystemColors.Window
        Me.txtkWhInjIntermediario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtkWhInjIntermediario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtkWhInjIntermediario.Location = New System.Drawing.Point(390, 51)
        Me.txtkWhInjIntermediario.MaxLength = 50
        Me.txtkWhInjIntermediario.Name = "txtkWhInjIntermediario"
        Me.txtkWhInjIntermediario.ReadOnly = True
        Me.txtkWhInjIntermediario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtkWhInjIntermediario.Size = New System.Drawing.Size(95, 21)
        Me.txtkWhInjIntermediario.TabIndex = 73
        Me.txtkWhInjIntermediario.TabStop = False
        Me.txtkWhInjIntermediario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeitAnterInjForaPonta
        '
        Me.txtLeitAnterInjForaPonta.AcceptsReturn = True
        Me.txtLeitAnterInjForaPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeitAnterInjForaPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeitAnterInjForaPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeitAnterInjForaPonta.Location = New System.Drawing.Point(87, 78)
        Me.txtLeitAnterInjForaPonta.MaxLength = 50
        Me.txtLeitAnterInjForaPonta.Name = "txtLeitAnterInjForaPonta"
        Me.txtLeitAnterInjForaPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeitAnterInjForaPonta.Size = New System.Drawing.Size(95, 21)
        Me.txtLeitAnterInjForaPonta.TabIndex = 75
        Me.txtLeitAnterInjForaPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLeitAtualInjForaPonta
        '
        Me.txtLeitAtualInjForaPonta.AcceptsReturn = True
        Me.txtLeitAtualInjForaPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeitAtualInjForaPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeitAtualInjForaPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeitAtualInjForaPonta.Location = New System.Drawing.Point(188, 78)
        Me.txtLeitAtualInjForaPonta.MaxLength = 50
        Me.txtLeitAtualInjForaPonta.Name = "txtLeitAtualInjForaPonta"
        Me.txtLeitAtualInjForaPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeitAtualInjForaPonta.Size = New System.Drawing.Size(95, 21)
        Me.txtLeitAtualInjForaPonta.TabIndex = 76
        Me.txtLeitAtualInjForaPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtResInjForaPonta
        '
        Me.txtResInjForaPonta.AcceptsReturn = True
        Me.txtResInjForaPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtResInjForaPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResInjForaPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtResInjForaPonta.Location = New System.Drawing.Point(289, 78)
        Me.txtResInjForaPonta.MaxLength = 50
        Me.txtResInjForaPonta.Name = "txtResInjForaPonta"
        Me.txtResInjForaPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResInjForaPonta.Size = New System.Drawing.Size(95, 21)
        Me.txtResInjForaPonta.TabIndex = 77
        Me.txtResInjForaPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtkWhInjForaPonta
        '
        Me.txtkWhInjForaPonta.AcceptsReturn = True
        Me.txtkWhInjForaPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtkWhInjForaPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtkWhInjForaPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtkWhInjForaPonta.Location = New System.Drawing.Point(390, 78)
        Me.txtkWhInjForaPonta.MaxLength = 50
        Me.txtkWhInjForaPonta.Name = "txtkWhInjForaPonta"
        Me.txtkWhInjForaPonta.ReadOnly = True
        Me.txtkWhInjForaPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtkWhInjForaPonta.Size = New System.Drawing.Size(95, 21)
        Me.txtkWhInjForaPonta.TabIndex = 78
        Me.txtkWhInjForaPonta.TabStop = False
        Me.txtkWhInjForaPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label3.Location = New System.Drawing.Point(6, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 74
        Me.Label3.Text = "Injtd. F.Ponta:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label4.Location = New System.Drawing.Point(387, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(32, 13)
        Me.Label4.TabIndex = 63
        Me.Label4.Text = "kWh:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label5.Location = New System.Drawing.Point(6, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(77, 13)
        Me.Label5.TabIndex = 69
        Me.Label5.Text = "Injtd. Interm.:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label6.Location = New System.Drawing.Point(6, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(69, 13)
        Me.Label6.TabIndex = 64
        Me.Label6.Text = "Injtd. Ponta:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label7.Location = New System.Drawing.Point(84, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(50, 13)
        Me.Label7.TabIndex = 60
        Me.Label7.Text = "Anterior:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label8.Location = New System.Drawing.Point(185, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(36, 13)
        Me.Label8.TabIndex = 61
        Me.Label8.Text = "Atual:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label9.Location = New System.Drawing.Point(286, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(49, 13)
        Me.Label9.TabIndex = 62
        Me.Label9.Text = "Resíduo:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label10.Location = New System.Drawing.Point(0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Padding = New System.Windows.Forms.Padding(3)
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(172, 19)
        Me.Label10.TabIndex = 58
        Me.Label10.Text = "Micro Geração Tarifa Branca"
        '
        'frmLeituraManual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1224, 638)
        Me.Controls.Add(Me.fmeTarifaBrancaGD)
        Me.Controls.Add(Me.cmdFotoEvidencia)
        Me.Controls.Add(Me.fmeTarifaBranca)
        Me.Controls.Add(Me.fmeOcorrencias)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdTarifaBranca)
        Me.Controls.Add(Me.cmdIrrigante)
        Me.Controls.Add(Me.fmeIrrigante)
        Me.Controls.Add(Me.cmdReverso)
        Me.Controls.Add(Me.fmeReverso)
        Me.Controls.Add(Me.fmeImpressao)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.cmdOcorrencia)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.mfgLeitura)
        Me.Controls.Add(Me._lblAux_31)
        Me.Controls.Add(Me._lblAux_22)
        Me.Controls.Add(Me._lblAux_16)
        Me.Controls.Add(Me._lblAux_15)
        Me.Controls.Add(Me._lblAux_10)
        Me.Controls.Add(Me._lblAux_9)
        Me.Controls.Add(Me._lblAux_8)
        Me.Controls.Add(Me._lblAux_7)
        Me.Controls.Add(Me._lblAux_6)
        Me.Controls.Add(Me.lblLeitOcorrencias)
        Me.Controls.Add(Me.lblOcorrencia)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.mfgConsumos)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmLeituraManual"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Caderno de Leitura"
        Me.fmeTarifaBranca.ResumeLayout(False)
        Me.fmeTarifaBranca.PerformLayout()
        Me._FrameGenerico_0.ResumeLayout(False)
        Me._FrameGenerico_0.PerformLayout()
        Me.fmeIrrigante.ResumeLayout(False)
        Me.fmeIrrigante.PerformLayout()
        Me._FrameGenerico_5.ResumeLayout(False)
        Me._FrameGenerico_5.PerformLayout()
        Me.fmeReverso.ResumeLayout(False)
        Me.fmeReverso.PerformLayout()
        Me._fmeAux_2.ResumeLayout(False)
        Me._fmeAux_2.PerformLayout()
        Me.fmeImpressao.ResumeLayout(False)
        Me.fmeImpressao.PerformLayout()
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        Me.fmeOcorrencias.ResumeLayout(False)
        Me.fmeOcorrencias.PerformLayout()
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_1.PerformLayout()
        CType(Me.mfgLeitura, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mfgConsumos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FrameGenerico, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGenerico, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.fmeTarifaBrancaGD.ResumeLayout(False)
        Me.fmeTarifaBrancaGD.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
