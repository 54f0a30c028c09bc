<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRelConsumBaixaRenda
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
	Public WithEvents cOrdem As System.Windows.Forms.ComboBox
	Public WithEvents cOpcao As System.Windows.Forms.ComboBox
	Public WithEvents txtMesAno As System.Windows.Forms.TextBox
	Public WithEvents BtCancel As System.Windows.Forms.Button
	Public WithEvents BtEmitir As System.Windows.Forms.Button
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblOrdem As System.Windows.Forms.Label
	Public WithEvents lblClasse As System.Windows.Forms.Label
	Public WithEvents lblMesAno As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
Me.cOrdem = New System.Windows.Forms.ComboBox
Me.cOpcao = New System.Windows.Forms.ComboBox
Me.txtMesAno = New System.Windows.Forms.TextBox
Me.BtCancel = New System.Windows.Forms.Button
Me.BtEmitir = New System.Windows.Forms.Button
Me.ProgressBar = New System.Windows.Forms.ProgressBar
Me.lblInfo = New System.Windows.Forms.Label
Me.lblPerc = New System.Windows.Forms.Label
Me.lblOrdem = New System.Windows.Forms.Label
Me.lblClasse = New System.Windows.Forms.Label
Me.lblMesAno = New System.Windows.Forms.Label
Me.SuspendLayout()
Me.cOrdem.BackColor = System.Drawing.SystemColors.Window
Me.cOrdem.Cursor = System.Windows.Forms.Cursors.Default
Me.cOrdem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cOrdem.ForeColor = System.Drawing.SystemColors.WindowText
Me.cOrdem.Items.AddRange(New Object(){"Identificação", "Nome", "Rotas"})
Me.cOrdem.Location = New System.Drawing.Point(61, 57)
Me.cOrdem.Name = "cOrdem"
Me.cOrdem.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cOrdem.Size = New System.Drawing.Size(161, 21)
Me.cOrdem.TabIndex = 5
Me.cOpcao.BackColor = System.Drawing.SystemColors.Window
Me.cOpcao.Cursor = System.Windows.Forms.Cursors.Default
Me.cOpcao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cOpcao.ForeColor = System.Drawing.SystemColors.WindowText
Me.cOpcao.Items.AddRange(New Object(){"Todos", "9104 (R.296)", "9106 (R.694)", "9102 (Antigo)", "9105 (R.485)"})
Me.cOpcao.Location = New System.Drawing.Point(61, 33)
Me.cOpcao.Name = "cOpcao"
Me.cOpcao.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cOpcao.Size = New System.Drawing.Size(161, 21)
Me.cOpcao.TabIndex = 3
Me.txtMesAno.AcceptsReturn = True
Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtMesAno.Location = New System.Drawing.Point(61, 10)
Me.txtMesAno.MaxLength = 7
Me.txtMesAno.Name = "txtMesAno"
Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtMesAno.Size = New System.Drawing.Size(57, 21)
Me.txtMesAno.TabIndex = 1
Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
Me.BtCancel.BackColor = System.Drawing.SystemColors.Control
Me.BtCancel.Cursor = System.Windows.Forms.Cursors.Default
Me.BtCancel.ForeColor = System.Drawing.SystemColors.ControlText
Me.BtCancel.Location = New System.Drawing.Point(151, 127)
Me.BtCancel.Name = "BtCancel"
Me.BtCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.BtCancel.Size = New System.Drawing.Size(73, 25)
Me.BtCancel.TabIndex = 9
Me.BtCancel.Text = "&Cancelar"
Me.BtCancel.UseVisualStyleBackColor = False
Me.BtEmitir.BackColor = System.Drawing.SystemColors.Control
Me.BtEmitir.Cursor = System.Windows.Forms.Cursors.Default
Me.BtEmitir.ForeColor = System.Drawing.SystemColors.ControlText
Me.BtEmitir.Location = New System.Drawing.Point(74, 127)
Me.BtEmitir.Name = "BtEmitir"
Me.BtEmitir.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.BtEmitir.Size = New System.Drawing.Size(73, 25)
Me.BtEmitir.TabIndex = 8
Me.BtEmitir.Text = "&Emitir"
Me.BtEmitir.UseVisualStyleBackColor = False
Me.ProgressBar.Location = New System.Drawing.Point(12, 100)
Me.ProgressBar.Name = "ProgressBar"
Me.ProgressBar.Size = New System.Drawing.Size(168, 17)
Me.ProgressBar.TabIndex = 6
Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblInfo.Location = New System.Drawing.Point(12, 84)
Me.lblInfo.Name = "lblInfo"
Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblInfo.Size = New System.Drawing.Size(210, 17)
Me.lblInfo.TabIndex = 10
Me.lblPerc.BackColor = System.Drawing.Color.Transparent
Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblPerc.Location = New System.Drawing.Point(179, 100)
Me.lblPerc.Name = "lblPerc"
Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblPerc.Size = New System.Drawing.Size(43, 17)
Me.lblPerc.TabIndex = 7
Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
Me.lblOrdem.AutoSize = True
Me.lblOrdem.BackColor = System.Drawing.SystemColors.Control
Me.lblOrdem.Cursor = System.Windows.Forms.Cursors.Default
Me.lblOrdem.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblOrdem.Location = New System.Drawing.Point(12, 61)
Me.lblOrdem.Name = "lblOrdem"
Me.lblOrdem.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblOrdem.Size = New System.Drawing.Size(43, 13)
Me.lblOrdem.TabIndex = 4
Me.lblOrdem.Text = "Ordem:"
Me.lblClasse.AutoSize = True
Me.lblClasse.BackColor = System.Drawing.SystemColors.Control
Me.lblClasse.Cursor = System.Windows.Forms.Cursors.Default
Me.lblClasse.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblClasse.Location = New System.Drawing.Point(12, 37)
Me.lblClasse.Name = "lblClasse"
Me.lblClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblClasse.Size = New System.Drawing.Size(42, 13)
Me.lblClasse.TabIndex = 2
Me.lblClasse.Text = "Classe:"
Me.lblMesAno.AutoSize = True
Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
Me.lblMesAno.Location = New System.Drawing.Point(12, 14)
Me.lblMesAno.Name = "lblMesAno"
Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblMesAno.Size = New System.Drawing.Size(53, 13)
Me.lblMesAno.TabIndex = 0
Me.lblMesAno.Text = "Mês/Ano:"
Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(234, 162)
Me.ControlBox = False
Me.Controls.Add(Me.cOrdem)
Me.Controls.Add(Me.cOpcao)
Me.Controls.Add(Me.txtMesAno)
Me.Controls.Add(Me.BtCancel)
Me.Controls.Add(Me.BtEmitir)
Me.Controls.Add(Me.ProgressBar)
Me.Controls.Add(Me.lblInfo)
Me.Controls.Add(Me.lblPerc)
Me.Controls.Add(Me.lblOrdem)
Me.Controls.Add(Me.lblClasse)
Me.Controls.Add(Me.lblMesAno)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
Me.Location = New System.Drawing.Point(161, 177)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "FrmRelConsumBaixaRenda"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "Rel. cons. baixa renda por mês"
Me.ResumeLayout(false)
Me.PerformLayout

End Sub
#End Region 
End Class
