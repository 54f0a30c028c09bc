<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRelRecebDiaBanco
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
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents dtpFim As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpIni As System.Windows.Forms.DateTimePicker
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents fmeAux As System.Windows.Forms.GroupBox
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdImprimir = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.fmeAux = New System.Windows.Forms.GroupBox
		Me.dtpFim = New System.Windows.Forms.DateTimePicker
		Me.dtpIni = New System.Windows.Forms.DateTimePicker
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblPerc = New System.Windows.Forms.Label
		Me.fmeAux.SuspendLayout()
		Me.SuspendLayout()
		Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImprimir.Location = New System.Drawing.Point(168, 4)
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
		Me.cmdImprimir.TabIndex = 9
		Me.cmdImprimir.Text = "Im&primir"
		Me.cmdImprimir.UseVisualStyleBackColor = False
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(241, 4)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 8
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.fmeAux.BackColor = System.Drawing.SystemColors.Control
		Me.fmeAux.Controls.Add(Me.dtpFim)
		Me.fmeAux.Controls.Add(Me.dtpIni)
		Me.fmeAux.Controls.Add(Me.Label1)
		Me.fmeAux.Controls.Add(Me.Label2)
		Me.fmeAux.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.Location = New System.Drawing.Point(4, -3)
		Me.fmeAux.Name = "fmeAux"
		Me.fmeAux.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeAux.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeAux.Size = New System.Drawing.Size(161, 68)
		Me.fmeAux.TabIndex = 3
		Me.fmeAux.TabStop = False
		Me.dtpFim.CustomFormat = "dd/MM/yyyy"
		Me.dtpFim.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpFim.Location = New System.Drawing.Point(71, 37)
		Me.dtpFim.Name = "dtpFim"
		Me.dtpFim.Size = New System.Drawing.Size(81, 21)
		Me.dtpFim.TabIndex = 4
		Me.dtpIni.CustomFormat = "dd/MM/yyyy"
		Me.dtpIni.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpIni.Location = New System.Drawing.Point(71, 12)
		Me.dtpIni.Name = "dtpIni"
		Me.dtpIni.Size = New System.Drawing.Size(81, 21)
		Me.dtpIni.TabIndex = 5
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(7, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(62, 13)
		Me.Label1.TabIndex = 7
		Me.Label1.Text = "Período de:"
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(41, 41)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(28, 13)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = "Até:"
		Me.ProgressBar.Location = New System.Drawing.Point(4, 86)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(261, 19)
		Me.ProgressBar.TabIndex = 0
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(4, 68)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(310, 19)
		Me.lblInfo.TabIndex = 2
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(263, 86)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(51, 19)
		Me.lblPerc.TabIndex = 1
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(320, 108)
		Me.ControlBox = False
		Me.Controls.Add(Me.cmdImprimir)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.fmeAux)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.lblPerc)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(378, 338)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(336, 146)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(336, 146)
		Me.Name = "FrmRelRecebDiaBanco"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Recbtos por Dia e Banco"
		Me.fmeAux.ResumeLayout(False)
		Me.fmeAux.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
