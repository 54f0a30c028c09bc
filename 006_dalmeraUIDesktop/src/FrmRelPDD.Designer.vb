<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRelPDD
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
	Public WithEvents chkJudice As System.Windows.Forms.CheckBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents DTPBase As System.Windows.Forms.DateTimePicker
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblVencimento As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.chkJudice = New System.Windows.Forms.CheckBox
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdOk = New System.Windows.Forms.Button
		Me.DTPBase = New System.Windows.Forms.DateTimePicker
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.lblPerc = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblVencimento = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.chkJudice.BackColor = System.Drawing.SystemColors.Control
		Me.chkJudice.Checked = True
		Me.chkJudice.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkJudice.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkJudice.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkJudice.Location = New System.Drawing.Point(197, 12)
		Me.chkJudice.Name = "chkJudice"
		Me.chkJudice.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkJudice.Size = New System.Drawing.Size(107, 18)
		Me.chkJudice.TabIndex = 3
		Me.chkJudice.Text = "em Júdice"
		Me.chkJudice.UseVisualStyleBackColor = False
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(190, 80)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(75, 30)
		Me.cmdFechar.TabIndex = 2
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(101, 80)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(75, 30)
		Me.cmdOk.TabIndex = 1
		Me.cmdOk.Text = "&Emitir"
		Me.cmdOk.UseVisualStyleBackColor = False
		Me.DTPBase.Location = New System.Drawing.Point(91, 12)
		Me.DTPBase.Name = "DTPBase"
		Me.DTPBase.Size = New System.Drawing.Size(97, 21)
		Me.DTPBase.TabIndex = 4
		Me.ProgressBar.Location = New System.Drawing.Point(6, 58)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(216, 17)
		Me.ProgressBar.TabIndex = 5
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(221, 58)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 7
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(6, 42)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(258, 17)
		Me.lblInfo.TabIndex = 6
		Me.lblVencimento.AutoSize = True
		Me.lblVencimento.BackColor = System.Drawing.SystemColors.Control
		Me.lblVencimento.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVencimento.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblVencimento.Location = New System.Drawing.Point(3, 14)
		Me.lblVencimento.Name = "lblVencimento"
		Me.lblVencimento.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVencimento.Size = New System.Drawing.Size(66, 13)
		Me.lblVencimento.TabIndex = 0
		Me.lblVencimento.Text = "Vencimento:"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(276, 116)
		Me.ControlBox = False
		Me.Controls.Add(Me.chkJudice)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.DTPBase)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.lblPerc)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.lblVencimento)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(110, 103)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FrmRelPDD"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Relatório de PDD - Reserva"
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
