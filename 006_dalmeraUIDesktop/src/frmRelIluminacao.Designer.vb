<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRelIluminacao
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
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents chkReserva As System.Windows.Forms.CheckBox
    Public WithEvents chkArrecadado As System.Windows.Forms.CheckBox
    Public WithEvents chkFaturado As System.Windows.Forms.CheckBox
    Public WithEvents chkAberto As System.Windows.Forms.CheckBox
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents dtpInicial As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpFinal As System.Windows.Forms.DateTimePicker
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelIluminacao))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdFechar = New System.Windows.Forms.Button()
		Me.cmdImprimir = New System.Windows.Forms.Button()
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
		Me.chkSomenteMiicrogeradoras = New System.Windows.Forms.CheckBox()
		Me.chkReserva = New System.Windows.Forms.CheckBox()
		Me.chkArrecadado = New System.Windows.Forms.CheckBox()
		Me.chkFaturado = New System.Windows.Forms.CheckBox()
		Me.chkAberto = New System.Windows.Forms.CheckBox()
		Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid()
		Me.dtpInicial = New System.Windows.Forms.DateTimePicker()
		Me.dtpFinal = New System.Windows.Forms.DateTimePicker()
		Me.ProgressBar = New System.Windows.Forms.ProgressBar()
		Me.lblInfo = New System.Windows.Forms.Label()
		Me.lblPerc = New System.Windows.Forms.Label()
		Me._lblAux_1 = New System.Windows.Forms.Label()
		Me._lblAux_0 = New System.Windows.Forms.Label()
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me._fmeAux_1.SuspendLayout()
		CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
		Me.cmdFechar.Location = New System.Drawing.Point(333, 68)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
		Me.cmdFechar.TabIndex = 10
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdImprimir
		'
		Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
		Me.cmdImprimir.Location = New System.Drawing.Point(333, 10)
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
		Me.cmdImprimir.TabIndex = 9
		Me.cmdImprimir.Text = "Im&primir"
		Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdImprimir.UseVisualStyleBackColor = False
		'
		'_fmeAux_1
		'
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.chkSomenteMiicrogeradoras)
		Me._fmeAux_1.Controls.Add(Me.chkReserva)
		Me._fmeAux_1.Controls.Add(Me.chkArrecadado)
		Me._fmeAux_1.Controls.Add(Me.chkFaturado)
		Me._fmeAux_1.Controls.Add(Me.chkAberto)
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(14, 33)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(313, 83)
		Me._fmeAux_1.TabIndex = 8
		Me._fmeAux_1.TabStop = False
		Me._fmeAux_1.Text = "Tipo"
		'
		'chkSomenteMiicrogeradoras
		'
		Me.chkSomenteMiicrogeradoras.BackColor = System.Drawing.SystemColors.Control
		Me.chkSomenteMiicrogeradoras.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSomenteMiicrogeradoras.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSomenteMiicrogeradoras.Location = New System.Drawing.Point(149, 61)
		Me.chkSomenteMiicrogeradoras.Name = "chkSomenteMiicrogeradoras"
		Me.chkSomenteMiicrogeradoras.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSomenteMiicrogeradoras.Size = New System.Drawing.Size(151, 18)
		Me.chkSomenteMiicrogeradoras.TabIndex = 16
		Me.chkSomenteMiicrogeradoras.TabStop = False
		Me.chkSomenteMiicrogeradoras.Text = "Somente Micro Geradoras"
		Me.chkSomenteMiicrogeradoras.UseVisualStyleBackColor = False
		'
		'chkReserva
		'
		Me.chkReserva.BackColor = System.Drawing.SystemColors.Control
		Me.chkReserva.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkReserva.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkReserva.Location = New System.Drawing.Point(12, 61)
		Me.chkReserva.Name = "chkReserva"
		Me.chkReserva.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkReserva.Size = New System.Drawing.Size(131, 19)
		Me.chkReserva.TabIndex = 14
		Me.chkReserva.TabStop = False
		Me.chkReserva.Text = "Enviado p/ Reserva"
		Me.chkReserva.UseVisualStyleBackColor = False
		'
		'chkArrecadado
		'
		Me.chkArrecadado.BackColor = System.Drawing.SystemColors.Control
		Me.chkArrecadado.Checked = True
		Me.chkArrecadado.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkArrecadado.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkArrecadado.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkArrecadado.Location = New System.Drawing.Point(12, 16)
		Me.chkArrecadado.Name = "chkArrecadado"
		Me.chkArrecadado.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkArrecadado.Size = New System.Drawing.Size(108, 15)
		Me.chkArrecadado.TabIndex = 13
		Me.chkArrecadado.Text = "Arrecadado"
		Me.chkArrecadado.UseVisualStyleBackColor = False
		'
		'chkFaturado
		'
		Me.chkFaturado.BackColor = System.Drawing.SystemColors.Control
		Me.chkFaturado.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFaturado.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFaturado.Location = New System.Drawing.Point(12, 31)
		Me.chkFaturado.Name = "chkFaturado"
		Me.chkFaturado.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFaturado.Size = New System.Drawing.Size(80, 15)
		Me.chkFaturado.TabIndex = 12
		Me.chkFaturado.Text = "Faturado"
		Me.chkFaturado.UseVisualStyleBackColor = False
		'
		'chkAberto
		'
		Me.chkAberto.BackColor = System.Drawing.SystemColors.Control
		Me.chkAberto.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAberto.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAberto.Location = New System.Drawing.Point(12, 46)
		Me.chkAberto.Name = "chkAberto"
		Me.chkAberto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAberto.Size = New System.Drawing.Size(92, 16)
		Me.chkAberto.TabIndex = 11
		Me.chkAberto.Text = "Em Aberto"
		Me.chkAberto.UseVisualStyleBackColor = False
		'
		'mfgDados
		'
		Me.mfgDados.Location = New System.Drawing.Point(9, 170)
		Me.mfgDados.Name = "mfgDados"
		Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mfgDados.Size = New System.Drawing.Size(750, 388)
		Me.mfgDados.TabIndex = 7
		'
		'dtpInicial
		'
		Me.dtpInicial.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpInicial.Location = New System.Drawing.Point(62, 10)
		Me.dtpInicial.Name = "dtpInicial"
		Me.dtpInicial.Size = New System.Drawing.Size(89, 21)
		Me.dtpInicial.TabIndex = 0
		'
		'dtpFinal
		'
		Me.dtpFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpFinal.Location = New System.Drawing.Point(176, 10)
		Me.dtpFinal.Name = "dtpFinal"
		Me.dtpFinal.Size = New System.Drawing.Size(89, 21)
		Me.dtpFinal.TabIndex = 2
		'
		'ProgressBar
		'
		Me.ProgressBar.Location = New System.Drawing.Point(7, 147)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(359, 17)
		Me.ProgressBar.TabIndex = 4
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(7, 131)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(401, 17)
		Me.lblInfo.TabIndex = 6
		'
		'lblPerc
		'
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(365, 147)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 5
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(156, 14)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(23, 13)
		Me._lblAux_1.TabIndex = 3
		Me._lblAux_1.Text = "até"
		'
		'_lblAux_0
		'
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(14, 14)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(47, 13)
		Me._lblAux_0.TabIndex = 1
		Me._lblAux_0.Text = "Período:"
		'
		'frmRelIluminacao
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(413, 170)
		Me.ControlBox = False
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdImprimir)
		Me.Controls.Add(Me._fmeAux_1)
		Me.Controls.Add(Me.mfgDados)
		Me.Controls.Add(Me.dtpInicial)
		Me.Controls.Add(Me.dtpFinal)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.lblPerc)
		Me.Controls.Add(Me._lblAux_1)
		Me.Controls.Add(Me._lblAux_0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRelIluminacao"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Rel. iluminação púplica"
		Me._fmeAux_1.ResumeLayout(False)
		CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Public WithEvents chkSomenteMiicrogeradoras As CheckBox
#End Region
End Class
