<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBaixaReavisos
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
	Public WithEvents cmdProcessa As System.Windows.Forms.Button
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents lblAux As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdProcessa = New System.Windows.Forms.Button
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.lblAux = New System.Windows.Forms.Label
		Me.lblPerc = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(156, 56)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 2
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdProcessa
		'
		Me.cmdProcessa.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProcessa.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProcessa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProcessa.Location = New System.Drawing.Point(74, 56)
		Me.cmdProcessa.Name = "cmdProcessa"
		Me.cmdProcessa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProcessa.Size = New System.Drawing.Size(73, 25)
		Me.cmdProcessa.TabIndex = 1
		Me.cmdProcessa.Text = "&Processa"
		Me.cmdProcessa.UseVisualStyleBackColor = False
		'
		'ProgressBar
		'
		Me.ProgressBar.Location = New System.Drawing.Point(4, 106)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(255, 17)
		Me.ProgressBar.TabIndex = 4
		'
		'lblAux
		'
		Me.lblAux.BackColor = System.Drawing.SystemColors.Control
		Me.lblAux.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAux.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.Location = New System.Drawing.Point(4, 11)
		Me.lblAux.Name = "lblAux"
		Me.lblAux.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAux.Size = New System.Drawing.Size(297, 42)
		Me.lblAux.TabIndex = 0
		Me.lblAux.Text = "Corrige os reavisos que ficaram em aberto por problema de perda de atualização no processamento de reaviso vs. baixa de fatura."
		'
		'lblPerc
		'
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(258, 106)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 5
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(4, 90)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(297, 17)
		Me.lblInfo.TabIndex = 3
		'
		'frmBaixaReavisos
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(307, 128)
		Me.ControlBox = False
		Me.Controls.Add(cmdFechar)
		Me.Controls.Add(cmdProcessa)
		Me.Controls.Add(ProgressBar)
		Me.Controls.Add(lblAux)
		Me.Controls.Add(lblPerc)
		Me.Controls.Add(lblInfo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmBaixaReavisos"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Baixa Reavisos"
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
