<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportaSubvencoes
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
	Public WithEvents chkConferencia As System.Windows.Forms.CheckBox
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents fmeAux As System.Windows.Forms.GroupBox
	Public WithEvents cmdArquivo As System.Windows.Forms.Button
	Public WithEvents txtArquivo As System.Windows.Forms.TextBox
	Public WithEvents cmdProcessar As System.Windows.Forms.Button
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdExporta As System.Windows.Forms.Button
	Public dialArqOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportaSubvencoes))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.chkConferencia = New System.Windows.Forms.CheckBox
		Me.fmeAux = New System.Windows.Forms.GroupBox
		Me.dtpAte = New System.Windows.Forms.DateTimePicker
		Me.dtpDe = New System.Windows.Forms.DateTimePicker
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me.cmdArquivo = New System.Windows.Forms.Button
		Me.txtArquivo = New System.Windows.Forms.TextBox
		Me.cmdProcessar = New System.Windows.Forms.Button
		Me.cmdImprimir = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdExporta = New System.Windows.Forms.Button
		Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.lblPerc = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.dtpMesAno = New System.Windows.Forms.DateTimePicker
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.fbdsubvencao = New System.Windows.Forms.FolderBrowserDialog
		Me.fmeAux.SuspendLayout()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'chkConferencia
		'
		Me.chkConferencia.BackColor = System.Drawing.SystemColors.Control
		Me.chkConferencia.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkConferencia.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkConferencia.Location = New System.Drawing.Point(312, 14)
		Me.chkConferencia.Name = "chkConferencia"
		Me.chkConferencia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkConferencia.Size = New System.Drawing.Size(138, 37)
		Me.chkConferencia.TabIndex = 4
		Me.chkConferencia.TabStop = False
		Me.chkConferencia.Text = "Exportar modelo para conferência"
		Me.chkConferencia.UseVisualStyleBackColor = False
		'
		'fmeAux
		'
		Me.fmeAux.BackColor = System.Drawing.SystemColors.Control
		Me.fmeAux.Controls.Add(Me.dtpAte)
		Me.fmeAux.Controls.Add(Me.dtpDe)
		Me.fmeAux.Controls.Add(Me._lblAux_1)
		Me.fmeAux.Controls.Add(Me._lblAux_0)
		Me.fmeAux.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.Location = New System.Drawing.Point(456, -1)
		Me.fmeAux.Name = "fmeAux"
		Me.fmeAux.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeAux.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeAux.Size = New System.Drawing.Size(177, 64)
		Me.fmeAux.TabIndex = 5
		Me.fmeAux.TabStop = False
		Me.fmeAux.Text = "Período"
		'
		'dtpAte
		'
		Me.dtpAte.Location = New System.Drawing.Point(43, 39)
		Me.dtpAte.Name = "dtpAte"
		Me.dtpAte.Size = New System.Drawing.Size(126, 21)
		Me.dtpAte.TabIndex = 16
		'
		'dtpDe
		'
		Me.dtpDe.Location = New System.Drawing.Point(43, 15)
		Me.dtpDe.Name = "dtpDe"
		Me.dtpDe.Size = New System.Drawing.Size(125, 21)
		Me.dtpDe.TabIndex = 15
		'
		'_lblAux_1
		'
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(13, 44)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(28, 13)
		Me._lblAux_1.TabIndex = 8
		Me._lblAux_1.Text = "Até:"
		'
		'_lblAux_0
		'
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(13, 19)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(24, 13)
		Me._lblAux_0.TabIndex = 6
		Me._lblAux_0.Text = "De:"
		'
		'cmdArquivo
		'
		Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
		Me.cmdArquivo.Location = New System.Drawing.Point(3, 63)
		Me.cmdArquivo.Name = "cmdArquivo"
		Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
		Me.cmdArquivo.TabIndex = 10
		Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdArquivo.UseVisualStyleBackColor = False
		'
		'txtArquivo
		'
		Me.txtArquivo.AcceptsReturn = True
		Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
		Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArquivo.Location = New System.Drawing.Point(32, 65)
		Me.txtArquivo.MaxLength = 0
		Me.txtArquivo.Name = "txtArquivo"
		Me.txtArquivo.ReadOnly = True
		Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtArquivo.Size = New System.Drawing.Size(600, 21)
		Me.txtArquivo.TabIndex = 11
		Me.txtArquivo.TabStop = False
		'
		'cmdProcessar
		'
		Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProcessar.Image = CType(resources.GetObject("cmdProcessar.Image"), System.Drawing.Image)
		Me.cmdProcessar.Location = New System.Drawing.Point(0, 0)
		Me.cmdProcessar.Name = "cmdProcessar"
		Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProcessar.Size = New System.Drawing.Size(73, 57)
		Me.cmdProcessar.TabIndex = 0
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
		Me.cmdImprimir.Location = New System.Drawing.Point(73, 0)
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
		Me.cmdImprimir.TabIndex = 1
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
		Me.cmdFechar.Location = New System.Drawing.Point(219, 0)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
		Me.cmdFechar.TabIndex = 3
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdExporta
		'
		Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExporta.Image = CType(resources.GetObject("cmdExporta.Image"), System.Drawing.Image)
		Me.cmdExporta.Location = New System.Drawing.Point(146, 0)
		Me.cmdExporta.Name = "cmdExporta"
		Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExporta.Size = New System.Drawing.Size(73, 57)
		Me.cmdExporta.TabIndex = 2
		Me.cmdExporta.Text = "&Exportar"
		Me.cmdExporta.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdExporta.UseVisualStyleBackColor = False
		'
		'ProgressBar
		'
		Me.ProgressBar.Location = New System.Drawing.Point(2, 108)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(590, 17)
		Me.ProgressBar.TabIndex = 13
		'
		'lblPerc
		'
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(591, 108)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(41, 17)
		Me.lblPerc.TabIndex = 14
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(2, 92)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(630, 17)
		Me.lblInfo.TabIndex = 12
		'
		'dtpMesAno
		'
		Me.dtpMesAno.Location = New System.Drawing.Point(0, 0)
		Me.dtpMesAno.Name = "dtpMesAno"
		Me.dtpMesAno.Size = New System.Drawing.Size(200, 20)
		Me.dtpMesAno.TabIndex = 0
		'
		'frmExportaSubvencoes
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(636, 129)
		Me.ControlBox = False
		Me.Controls.Add(Me.chkConferencia)
		Me.Controls.Add(Me.fmeAux)
		Me.Controls.Add(Me.cmdArquivo)
		Me.Controls.Add(Me.txtArquivo)
		Me.Controls.Add(Me.cmdProcessar)
		Me.Controls.Add(Me.cmdImprimir)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdExporta)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.lblPerc)
		Me.Controls.Add(Me.lblInfo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmExportaSubvencoes"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Exporta Conta de Desenvolvimento Energético"
		Me.fmeAux.ResumeLayout(False)
		Me.fmeAux.PerformLayout()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents dtpAte As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtpDe As System.Windows.Forms.DateTimePicker
    Friend WithEvents fbdsubvencao As System.Windows.Forms.FolderBrowserDialog
#End Region 
End Class
