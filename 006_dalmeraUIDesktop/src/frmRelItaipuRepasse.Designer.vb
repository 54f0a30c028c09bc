<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelItaipuRepasse
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents opbDez As System.Windows.Forms.RadioButton
    Public WithEvents opbMedia As System.Windows.Forms.RadioButton
    Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents _sstItaipu_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents mfgResumo As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents _sstItaipu_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents sstItaipu As System.Windows.Forms.TabControl
	Public WithEvents cmdArquivo As System.Windows.Forms.Button
	Public WithEvents txtArquivo As System.Windows.Forms.TextBox
	Public WithEvents cmdExporta As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents txtAno As System.Windows.Forms.TextBox
	Public WithEvents cmdRateio As System.Windows.Forms.Button
	Public WithEvents txtValorTotal As System.Windows.Forms.TextBox
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents cmdCarregar As System.Windows.Forms.Button
	Public WithEvents cmdProcessar As System.Windows.Forms.Button
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public dialArqOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents _lblAux_6 As System.Windows.Forms.Label
	Public WithEvents _lblAux_5 As System.Windows.Forms.Label
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _lblAux_8 As System.Windows.Forms.Label
	Public WithEvents _lblAux_7 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents lblQtdKWhRur As System.Windows.Forms.Label
	Public WithEvents lblQtdKWhRes As System.Windows.Forms.Label
	Public WithEvents lblQtdUcRur As System.Windows.Forms.Label
	Public WithEvents lblQtdUcRes As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents lblQtdKWh As System.Windows.Forms.Label
	Public WithEvents lblQtdUC As System.Windows.Forms.Label
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelItaipuRepasse))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.opbDez = New System.Windows.Forms.RadioButton
        Me.opbMedia = New System.Windows.Forms.RadioButton
        Me.sstItaipu = New System.Windows.Forms.TabControl
        Me._sstItaipu_TabPage0 = New System.Windows.Forms.TabPage
        Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid
        Me._sstItaipu_TabPage1 = New System.Windows.Forms.TabPage
        Me.mfgResumo = New AxMSFlexGridLib.AxMSFlexGrid
        Me.cmdArquivo = New System.Windows.Forms.Button
        Me.txtArquivo = New System.Windows.Forms.TextBox
        Me.cmdExporta = New System.Windows.Forms.Button
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.txtAno = New System.Windows.Forms.TextBox
        Me.cmdRateio = New System.Windows.Forms.Button
        Me.txtValorTotal = New System.Windows.Forms.TextBox
        Me.cmdImprimir = New System.Windows.Forms.Button
        Me.cmdCarregar = New System.Windows.Forms.Button
        Me.cmdProcessar = New System.Windows.Forms.Button
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog
        Me.lblPerc = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me._lblAux_6 = New System.Windows.Forms.Label
        Me._lblAux_5 = New System.Windows.Forms.Label
        Me._lblAux_4 = New System.Windows.Forms.Label
        Me._lblAux_8 = New System.Windows.Forms.Label
        Me._lblAux_7 = New System.Windows.Forms.Label
        Me._lblAux_3 = New System.Windows.Forms.Label
        Me._lblAux_2 = New System.Windows.Forms.Label
        Me._lblAux_1 = New System.Windows.Forms.Label
        Me.lblQtdKWhRur = New System.Windows.Forms.Label
        Me.lblQtdKWhRes = New System.Windows.Forms.Label
        Me.lblQtdUcRur = New System.Windows.Forms.Label
        Me.lblQtdUcRes = New System.Windows.Forms.Label
        Me._lblAux_0 = New System.Windows.Forms.Label
        Me.lblQtdKWh = New System.Windows.Forms.Label
        Me.lblQtdUC = New System.Windows.Forms.Label
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.sstItaipu.SuspendLayout()
        Me._sstItaipu_TabPage0.SuspendLayout()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._sstItaipu_TabPage1.SuspendLayout()
        CType(Me.mfgResumo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'opbDez
        '
        Me.opbDez.BackColor = System.Drawing.SystemColors.Control
        Me.opbDez.Checked = True
        Me.opbDez.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbDez.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbDez.Location = New System.Drawing.Point(402, 8)
        Me.opbDez.Name = "opbDez"
        Me.opbDez.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbDez.Size = New System.Drawing.Size(141, 15)
        Me.opbDez.TabIndex = 29
        Me.opbDez.TabStop = True
        Me.opbDez.Text = "Consumo Dez <350kWh"
        Me.opbDez.UseVisualStyleBackColor = False
        '
        'opbMedia
        '
        Me.opbMedia.BackColor = System.Drawing.SystemColors.Control
        Me.opbMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbMedia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbMedia.Location = New System.Drawing.Point(402, 24)
        Me.opbMedia.Name = "opbMedia"
        Me.opbMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbMedia.Size = New System.Drawing.Size(140, 15)
        Me.opbMedia.TabIndex = 28
        Me.opbMedia.TabStop = True
        Me.opbMedia.Text = "Pela Média <350kWh"
        Me.opbMedia.UseVisualStyleBackColor = False
        '
        'sstItaipu
        '
        Me.sstItaipu.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.sstItaipu.Controls.Add(Me._sstItaipu_TabPage0)
        Me.sstItaipu.Controls.Add(Me._sstItaipu_TabPage1)
        Me.sstItaipu.ItemSize = New System.Drawing.Size(42, 18)
        Me.sstItaipu.Location = New System.Drawing.Point(3, 34)
        Me.sstItaipu.Name = "sstItaipu"
        Me.sstItaipu.SelectedIndex = 0
        Me.sstItaipu.Size = New System.Drawing.Size(974, 299)
        Me.sstItaipu.TabIndex = 30
        '
        '_sstItaipu_TabPage0
        '
        Me._sstItaipu_TabPage0.Controls.Add(Me.mfgDados)
        Me._sstItaipu_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._sstItaipu_TabPage0.Name = "_sstItaipu_TabPage0"
        Me._sstItaipu_TabPage0.Size = New System.Drawing.Size(966, 273)
        Me._sstItaipu_TabPage0.TabIndex = 0
        Me._sstItaipu_TabPage0.Text = "Dados"
        '
        'mfgDados
        '
        Me.mfgDados.Location = New System.Drawing.Point(6, 25)
        Me.mfgDados.Name = "mfgDados"
        Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDados.Size = New System.Drawing.Size(951, 233)
        Me.mfgDados.TabIndex = 31
        '
        '_sstItaipu_TabPage1
        '
        Me._sstItaipu_TabPage1.Controls.Add(Me.mfgResumo)
        Me._sstItaipu_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._sstItaipu_TabPage1.Name = "_sstItaipu_TabPage1"
        Me._sstItaipu_TabPage1.Size = New System.Drawing.Size(966, 273)
        Me._sstItaipu_TabPage1.TabIndex = 1
        Me._sstItaipu_TabPage1.Text = "Resumo"
        '
        'mfgResumo
        '
        Me.mfgResumo.Location = New System.Drawing.Point(6, 25)
        Me.mfgResumo.Name = "mfgResumo"
        Me.mfgResumo.OcxState = CType(resources.GetObject("mfgResumo.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgResumo.Size = New System.Drawing.Size(964, 269)
        Me.mfgResumo.TabIndex = 32
        '
        'cmdArquivo
        '
        Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
        Me.cmdArquivo.Location = New System.Drawing.Point(10, 373)
        Me.cmdArquivo.Name = "cmdArquivo"
        Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
        Me.cmdArquivo.TabIndex = 27
        Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdArquivo.UseVisualStyleBackColor = False
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(39, 375)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(926, 21)
        Me.txtArquivo.TabIndex = 26
        '
        'cmdExporta
        '
        Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExporta.Location = New System.Drawing.Point(323, 8)
        Me.cmdExporta.Name = "cmdExporta"
        Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExporta.Size = New System.Drawing.Size(73, 25)
        Me.cmdExporta.TabIndex = 25
        Me.cmdExporta.TabStop = False
        Me.cmdExporta.Text = "&Exporta"
        Me.cmdExporta.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(900, 8)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 5
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'txtAno
        '
        Me.txtAno.AcceptsReturn = True
        Me.txtAno.BackColor = System.Drawing.SystemColors.Window
        Me.txtAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAno.Location = New System.Drawing.Point(37, 10)
        Me.txtAno.MaxLength = 4
        Me.txtAno.Name = "txtAno"
        Me.txtAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAno.Size = New System.Drawing.Size(42, 21)
        Me.txtAno.TabIndex = 1
        '
        'cmdRateio
        '
        Me.cmdRateio.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRateio.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRateio.Enabled = False
        Me.cmdRateio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRateio.Location = New System.Drawing.Point(761, 8)
        Me.cmdRateio.Name = "cmdRateio"
        Me.cmdRateio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRateio.Size = New System.Drawing.Size(73, 25)
        Me.cmdRateio.TabIndex = 7
        Me.cmdRateio.Text = "&Rateio"
        Me.cmdRateio.UseVisualStyleBackColor = False
        '
        'txtValorTotal
        '
        Me.txtValorTotal.AcceptsReturn = True
        Me.txtValorTotal.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorTotal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorTotal.Location = New System.Drawing.Point(651, 10)
        Me.txtValorTotal.MaxLength = 0
        Me.txtValorTotal.Name = "txtValorTotal"
        Me.txtValorTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorTotal.Size = New System.Drawing.Size(107, 21)
        Me.txtValorTotal.TabIndex = 6
        Me.txtValorTotal.Text = "0,00"
        Me.txtValorTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(244, 8)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
        Me.cmdImprimir.TabIndex = 4
        Me.cmdImprimir.Text = "&Imprimir"
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdCarregar
        '
        Me.cmdCarregar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCarregar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCarregar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCarregar.Location = New System.Drawing.Point(82, 8)
        Me.cmdCarregar.Name = "cmdCarregar"
        Me.cmdCarregar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCarregar.Size = New System.Drawing.Size(73, 25)
        Me.cmdCarregar.TabIndex = 2
        Me.cmdCarregar.Text = "&Carregar"
        Me.cmdCarregar.UseVisualStyleBackColor = False
        '
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Location = New System.Drawing.Point(163, 8)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(73, 25)
        Me.cmdProcessar.TabIndex = 3
        Me.cmdProcessar.Text = "&Processar"
        Me.cmdProcessar.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(10, 421)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(911, 17)
        Me.ProgressBar.TabIndex = 23
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(920, 421)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 24
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(10, 405)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(953, 17)
        Me.lblInfo.TabIndex = 22
        '
        '_lblAux_6
        '
        Me._lblAux_6.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(869, 333)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(96, 13)
        Me._lblAux_6.TabIndex = 20
        Me._lblAux_6.Text = "Total"
        Me._lblAux_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_5
        '
        Me._lblAux_5.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(758, 333)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(96, 13)
        Me._lblAux_5.TabIndex = 18
        Me._lblAux_5.Text = "Rural"
        Me._lblAux_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_4
        '
        Me._lblAux_4.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(648, 333)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(96, 13)
        Me._lblAux_4.TabIndex = 16
        Me._lblAux_4.Text = "Residencial"
        Me._lblAux_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_8
        '
        Me._lblAux_8.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(576, 351)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(60, 13)
        Me._lblAux_8.TabIndex = 15
        Me._lblAux_8.Text = "Qtde. kWh:"
        '
        '_lblAux_7
        '
        Me._lblAux_7.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
        Me._lblAux_7.Location = New System.Drawing.Point(10, 351)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(103, 13)
        Me._lblAux_7.TabIndex = 8
        Me._lblAux_7.Text = "Qtde. Consumidores:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(337, 333)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(96, 13)
        Me._lblAux_3.TabIndex = 13
        Me._lblAux_3.Text = "Total"
        Me._lblAux_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_2
        '
        Me._lblAux_2.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(226, 333)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(96, 13)
        Me._lblAux_2.TabIndex = 11
        Me._lblAux_2.Text = "Rural"
        Me._lblAux_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_1
        '
        Me._lblAux_1.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(116, 333)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(96, 13)
        Me._lblAux_1.TabIndex = 9
        Me._lblAux_1.Text = "Residencial"
        Me._lblAux_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblQtdKWhRur
        '
        Me.lblQtdKWhRur.BackColor = System.Drawing.Color.Transparent
        Me.lblQtdKWhRur.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQtdKWhRur.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQtdKWhRur.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQtdKWhRur.Location = New System.Drawing.Point(758, 347)
        Me.lblQtdKWhRur.Name = "lblQtdKWhRur"
        Me.lblQtdKWhRur.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQtdKWhRur.Size = New System.Drawing.Size(96, 21)
        Me.lblQtdKWhRur.TabIndex = 19
        Me.lblQtdKWhRur.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblQtdKWhRes
        '
        Me.lblQtdKWhRes.BackColor = System.Drawing.Color.Transparent
        Me.lblQtdKWhRes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQtdKWhRes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQtdKWhRes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQtdKWhRes.Location = New System.Drawing.Point(648, 347)
        Me.lblQtdKWhRes.Name = "lblQtdKWhRes"
        Me.lblQtdKWhRes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQtdKWhRes.Size = New System.Drawing.Size(96, 21)
        Me.lblQtdKWhRes.TabIndex = 17
        Me.lblQtdKWhRes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblQtdUcRur
        '
        Me.lblQtdUcRur.BackColor = System.Drawing.Color.Transparent
        Me.lblQtdUcRur.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQtdUcRur.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQtdUcRur.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQtdUcRur.Location = New System.Drawing.Point(226, 347)
        Me.lblQtdUcRur.Name = "lblQtdUcRur"
        Me.lblQtdUcRur.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQtdUcRur.Size = New System.Drawing.Size(96, 21)
        Me.lblQtdUcRur.TabIndex = 12
        Me.lblQtdUcRur.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblQtdUcRes
        '
        Me.lblQtdUcRes.BackColor = System.Drawing.Color.Transparent
        Me.lblQtdUcRes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQtdUcRes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQtdUcRes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQtdUcRes.Location = New System.Drawing.Point(116, 347)
        Me.lblQtdUcRes.Name = "lblQtdUcRes"
        Me.lblQtdUcRes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQtdUcRes.Size = New System.Drawing.Size(96, 21)
        Me.lblQtdUcRes.TabIndex = 10
        Me.lblQtdUcRes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblAux_0
        '
        Me._lblAux_0.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(4, 14)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_0.TabIndex = 0
        Me._lblAux_0.Text = "Ano:"
        '
        'lblQtdKWh
        '
        Me.lblQtdKWh.BackColor = System.Drawing.Color.Transparent
        Me.lblQtdKWh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQtdKWh.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQtdKWh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQtdKWh.Location = New System.Drawing.Point(869, 347)
        Me.lblQtdKWh.Name = "lblQtdKWh"
        Me.lblQtdKWh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQtdKWh.Size = New System.Drawing.Size(96, 21)
        Me.lblQtdKWh.TabIndex = 21
        Me.lblQtdKWh.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblQtdUC
        '
        Me.lblQtdUC.BackColor = System.Drawing.Color.Transparent
        Me.lblQtdUC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQtdUC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQtdUC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQtdUC.Location = New System.Drawing.Point(337, 347)
        Me.lblQtdUC.Name = "lblQtdUC"
        Me.lblQtdUC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQtdUC.Size = New System.Drawing.Size(96, 21)
        Me.lblQtdUC.TabIndex = 14
        Me.lblQtdUC.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmRelItaipuRepasse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(979, 449)
        Me.ControlBox = False
        Me.Controls.Add(Me.opbDez)
        Me.Controls.Add(Me.opbMedia)
        Me.Controls.Add(Me.sstItaipu)
        Me.Controls.Add(Me.cmdArquivo)
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me.cmdExporta)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.txtAno)
        Me.Controls.Add(Me.cmdRateio)
        Me.Controls.Add(Me.txtValorTotal)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdCarregar)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me._lblAux_6)
        Me.Controls.Add(Me._lblAux_5)
        Me.Controls.Add(Me._lblAux_4)
        Me.Controls.Add(Me._lblAux_8)
        Me.Controls.Add(Me._lblAux_7)
        Me.Controls.Add(Me._lblAux_3)
        Me.Controls.Add(Me._lblAux_2)
        Me.Controls.Add(Me._lblAux_1)
        Me.Controls.Add(Me.lblQtdKWhRur)
        Me.Controls.Add(Me.lblQtdKWhRes)
        Me.Controls.Add(Me.lblQtdUcRur)
        Me.Controls.Add(Me.lblQtdUcRes)
        Me.Controls.Add(Me._lblAux_0)
        Me.Controls.Add(Me.lblQtdKWh)
        Me.Controls.Add(Me.lblQtdUC)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRelItaipuRepasse"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório da Itaipu para repasse"
        Me.sstItaipu.ResumeLayout(False)
        Me._sstItaipu_TabPage0.ResumeLayout(False)
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me._sstItaipu_TabPage1.ResumeLayout(False)
        CType(Me.mfgResumo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
