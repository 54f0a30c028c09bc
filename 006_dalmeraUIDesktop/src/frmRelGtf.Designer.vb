<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRelGtf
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
    Public WithEvents chkPeloLido As System.Windows.Forms.CheckBox
    Public WithEvents cmdSalvarArq As System.Windows.Forms.Button
    Public WithEvents txtDir As System.Windows.Forms.TextBox
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdExportar As System.Windows.Forms.Button
    Public WithEvents mfgDadosAC As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents dtpInicio As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpFim As System.Windows.Forms.DateTimePicker
    Public WithEvents mfgDadosB As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents mfgDadosAV As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents mfgDadosAA As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents mfgFxBxRenda As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents mfgFxResidencial As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents lblCaminho As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents fbdgtf As FolderBrowserDialog
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelGtf))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkPeloLido = New System.Windows.Forms.CheckBox()
        Me.cmdSalvarArq = New System.Windows.Forms.Button()
        Me.txtDir = New System.Windows.Forms.TextBox()
        Me.cmdProcessar = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdExportar = New System.Windows.Forms.Button()
        Me.mfgDadosAC = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.dtpInicio = New System.Windows.Forms.DateTimePicker()
        Me.dtpFim = New System.Windows.Forms.DateTimePicker()
        Me.mfgDadosB = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.mfgDadosAV = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.mfgDadosAA = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.mfgFxBxRenda = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.mfgFxResidencial = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.lblCaminho = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fbdgtf = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.mfgDadosAC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mfgDadosB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mfgDadosAV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mfgDadosAA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mfgFxBxRenda, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mfgFxResidencial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkPeloLido
        '
        Me.chkPeloLido.BackColor = System.Drawing.SystemColors.Control
        Me.chkPeloLido.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPeloLido.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPeloLido.Location = New System.Drawing.Point(213, 9)
        Me.chkPeloLido.Name = "chkPeloLido"
        Me.chkPeloLido.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPeloLido.Size = New System.Drawing.Size(88, 16)
        Me.chkPeloLido.TabIndex = 4
        Me.chkPeloLido.TabStop = False
        Me.chkPeloLido.Text = "Por kWh Lido"
        Me.chkPeloLido.UseVisualStyleBackColor = False
        '
        'cmdSalvarArq
        '
        Me.cmdSalvarArq.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvarArq.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvarArq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvarArq.Location = New System.Drawing.Point(342, 6)
        Me.cmdSalvarArq.Name = "cmdSalvarArq"
        Me.cmdSalvarArq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvarArq.Size = New System.Drawing.Size(25, 19)
        Me.cmdSalvarArq.TabIndex = 6
        Me.cmdSalvarArq.Text = "..."
        Me.cmdSalvarArq.UseVisualStyleBackColor = False
        '
        'txtDir
        '
        Me.txtDir.AcceptsReturn = True
        Me.txtDir.BackColor = System.Drawing.SystemColors.Window
        Me.txtDir.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDir.Location = New System.Drawing.Point(368, 6)
        Me.txtDir.MaxLength = 0
        Me.txtDir.Name = "txtDir"
        Me.txtDir.ReadOnly = True
        Me.txtDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDir.Size = New System.Drawing.Size(316, 21)
        Me.txtDir.TabIndex = 7
        Me.txtDir.TabStop = False
        '
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Image = CType(resources.GetObject("cmdProcessar.Image"), System.Drawing.Image)
        Me.cmdProcessar.Location = New System.Drawing.Point(612, 27)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(73, 57)
        Me.cmdProcessar.TabIndex = 8
        Me.cmdProcessar.Text = "P&rocessar"
        Me.cmdProcessar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdProcessar.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.Location = New System.Drawing.Point(612, 84)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
        Me.cmdImprimir.TabIndex = 9
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.Location = New System.Drawing.Point(612, 198)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.TabIndex = 11
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdExportar
        '
        Me.cmdExportar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExportar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExportar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExportar.Image = CType(resources.GetObject("cmdExportar.Image"), System.Drawing.Image)
        Me.cmdExportar.Location = New System.Drawing.Point(612, 141)
        Me.cmdExportar.Name = "cmdExportar"
        Me.cmdExportar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExportar.Size = New System.Drawing.Size(73, 57)
        Me.cmdExportar.TabIndex = 10
        Me.cmdExportar.Text = "&Exporta CSV"
        Me.cmdExportar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExportar.UseVisualStyleBackColor = False
        '
        'mfgDadosAC
        '
        Me.mfgDadosAC.Location = New System.Drawing.Point(9, 145)
        Me.mfgDadosAC.Name = "mfgDadosAC"
        Me.mfgDadosAC.OcxState = CType(resources.GetObject("mfgDadosAC.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDadosAC.Size = New System.Drawing.Size(597, 111)
        Me.mfgDadosAC.TabIndex = 13
        '
        'dtpInicio
        '
        Me.dtpInicio.Location = New System.Drawing.Point(40, 5)
        Me.dtpInicio.Name = "dtpInicio"
        Me.dtpInicio.Size = New System.Drawing.Size(70, 21)
        Me.dtpInicio.TabIndex = 1
        '
        'dtpFim
        '
        Me.dtpFim.Location = New System.Drawing.Point(137, 5)
        Me.dtpFim.Name = "dtpFim"
        Me.dtpFim.Size = New System.Drawing.Size(70, 21)
        Me.dtpFim.TabIndex = 3
        '
        'mfgDadosB
        '
        Me.mfgDadosB.Location = New System.Drawing.Point(9, 34)
        Me.mfgDadosB.Name = "mfgDadosB"
        Me.mfgDadosB.OcxState = CType(resources.GetObject("mfgDadosB.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDadosB.Size = New System.Drawing.Size(597, 111)
        Me.mfgDadosB.TabIndex = 12
        '
        'mfgDadosAV
        '
        Me.mfgDadosAV.Location = New System.Drawing.Point(9, 256)
        Me.mfgDadosAV.Name = "mfgDadosAV"
        Me.mfgDadosAV.OcxState = CType(resources.GetObject("mfgDadosAV.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDadosAV.Size = New System.Drawing.Size(597, 111)
        Me.mfgDadosAV.TabIndex = 14
        '
        'mfgDadosAA
        '
        Me.mfgDadosAA.Location = New System.Drawing.Point(9, 367)
        Me.mfgDadosAA.Name = "mfgDadosAA"
        Me.mfgDadosAA.OcxState = CType(resources.GetObject("mfgDadosAA.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDadosAA.Size = New System.Drawing.Size(597, 111)
        Me.mfgDadosAA.TabIndex = 15
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(8, 497)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(555, 17)
        Me.ProgressBar.TabIndex = 18
        '
        'mfgFxBxRenda
        '
        Me.mfgFxBxRenda.Location = New System.Drawing.Point(7, 531)
        Me.mfgFxBxRenda.Name = "mfgFxBxRenda"
        Me.mfgFxBxRenda.OcxState = CType(resources.GetObject("mfgFxBxRenda.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgFxBxRenda.Size = New System.Drawing.Size(48, 24)
        Me.mfgFxBxRenda.TabIndex = 16
        Me.mfgFxBxRenda.Visible = False
        '
        'mfgFxResidencial
        '
        Me.mfgFxResidencial.Location = New System.Drawing.Point(63, 529)
        Me.mfgFxResidencial.Name = "mfgFxResidencial"
        Me.mfgFxResidencial.OcxState = CType(resources.GetObject("mfgFxResidencial.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgFxResidencial.Size = New System.Drawing.Size(48, 24)
        Me.mfgFxResidencial.TabIndex = 20
        Me.mfgFxResidencial.Visible = False
        '
        'lblCaminho
        '
        Me.lblCaminho.AutoSize = True
        Me.lblCaminho.BackColor = System.Drawing.SystemColors.Control
        Me.lblCaminho.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCaminho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCaminho.Location = New System.Drawing.Point(298, 9)
        Me.lblCaminho.Name = "lblCaminho"
        Me.lblCaminho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCaminho.Size = New System.Drawing.Size(52, 13)
        Me.lblCaminho.TabIndex = 5
        Me.lblCaminho.Text = "Caminho:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(113, 9)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(27, 13)
        Me._lblAux_1.TabIndex = 2
        Me._lblAux_1.Text = "Fim:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(9, 9)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(36, 13)
        Me._lblAux_0.TabIndex = 0
        Me._lblAux_0.Text = "Inicio:"
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(562, 497)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 19
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(8, 481)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(597, 17)
        Me.lblInfo.TabIndex = 17
        '
        'frmRelGtf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(690, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkPeloLido)
        Me.Controls.Add(Me.cmdSalvarArq)
        Me.Controls.Add(Me.txtDir)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdExportar)
        Me.Controls.Add(Me.mfgDadosAC)
        Me.Controls.Add(Me.dtpInicio)
        Me.Controls.Add(Me.dtpFim)
        Me.Controls.Add(Me.mfgDadosB)
        Me.Controls.Add(Me.mfgDadosAV)
        Me.Controls.Add(Me.mfgDadosAA)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.mfgFxBxRenda)
        Me.Controls.Add(Me.mfgFxResidencial)
        Me.Controls.Add(Me.lblCaminho)
        Me.Controls.Add(Me._lblAux_1)
        Me.Controls.Add(Me._lblAux_0)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRelGtf"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Listagem para GTF"
        CType(Me.mfgDadosAC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mfgDadosB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mfgDadosAV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mfgDadosAA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mfgFxBxRenda, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mfgFxResidencial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
