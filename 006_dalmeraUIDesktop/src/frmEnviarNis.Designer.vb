<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnviarNis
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
	Public WithEvents cmdGerar As System.Windows.Forms.Button
	Public WithEvents cmdSalvarArq As System.Windows.Forms.Button
	Public WithEvents txtArquivo As System.Windows.Forms.TextBox
	Public WithEvents txtDir As System.Windows.Forms.TextBox
	Public WithEvents txtSequencia As System.Windows.Forms.TextBox
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents DTPMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblCaminho As System.Windows.Forms.Label
	Public WithEvents lblArquivo As System.Windows.Forms.Label
	Public WithEvents lblMesAno As System.Windows.Forms.Label
	Public WithEvents lblSequencia As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdGerar = New System.Windows.Forms.Button
		Me.cmdSalvarArq = New System.Windows.Forms.Button
		Me.txtArquivo = New System.Windows.Forms.TextBox
		Me.txtDir = New System.Windows.Forms.TextBox
		Me.txtSequencia = New System.Windows.Forms.TextBox
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.DTPMesAno = New System.Windows.Forms.DateTimePicker
		Me.lblPerc = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblCaminho = New System.Windows.Forms.Label
		Me.lblArquivo = New System.Windows.Forms.Label
		Me.lblMesAno = New System.Windows.Forms.Label
		Me.lblSequencia = New System.Windows.Forms.Label
		Me.fbdNis = New System.Windows.Forms.FolderBrowserDialog
		Me.SuspendLayout()
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(248, 135)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 13
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdGerar
		'
		Me.cmdGerar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGerar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGerar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGerar.Location = New System.Drawing.Point(168, 135)
		Me.cmdGerar.Name = "cmdGerar"
		Me.cmdGerar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGerar.Size = New System.Drawing.Size(73, 25)
		Me.cmdGerar.TabIndex = 12
		Me.cmdGerar.Text = "&Gerar"
		Me.cmdGerar.UseVisualStyleBackColor = False
		'
		'cmdSalvarArq
		'
		Me.cmdSalvarArq.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvarArq.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvarArq.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvarArq.Location = New System.Drawing.Point(296, 40)
		Me.cmdSalvarArq.Name = "cmdSalvarArq"
		Me.cmdSalvarArq.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvarArq.Size = New System.Drawing.Size(25, 21)
		Me.cmdSalvarArq.TabIndex = 6
		Me.cmdSalvarArq.Text = "..."
		Me.cmdSalvarArq.UseVisualStyleBackColor = False
		'
		'txtArquivo
		'
		Me.txtArquivo.AcceptsReturn = True
		Me.txtArquivo.BackColor = System.Drawing.SystemColors.Window
		Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArquivo.Location = New System.Drawing.Point(56, 72)
		Me.txtArquivo.MaxLength = 0
		Me.txtArquivo.Name = "txtArquivo"
		Me.txtArquivo.ReadOnly = True
		Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtArquivo.Size = New System.Drawing.Size(159, 21)
		Me.txtArquivo.TabIndex = 8
		Me.txtArquivo.TabStop = False
		'
		'txtDir
		'
		Me.txtDir.AcceptsReturn = True
		Me.txtDir.BackColor = System.Drawing.SystemColors.Window
		Me.txtDir.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDir.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDir.Location = New System.Drawing.Point(56, 40)
		Me.txtDir.MaxLength = 0
		Me.txtDir.Name = "txtDir"
		Me.txtDir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDir.Size = New System.Drawing.Size(233, 21)
		Me.txtDir.TabIndex = 5
		'
		'txtSequencia
		'
		Me.txtSequencia.AcceptsReturn = True
		Me.txtSequencia.BackColor = System.Drawing.SystemColors.Window
		Me.txtSequencia.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSequencia.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSequencia.Location = New System.Drawing.Point(288, 8)
		Me.txtSequencia.MaxLength = 2
		Me.txtSequencia.Name = "txtSequencia"
		Me.txtSequencia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSequencia.Size = New System.Drawing.Size(33, 21)
		Me.txtSequencia.TabIndex = 3
		'
		'ProgressBar
		'
		Me.ProgressBar.Location = New System.Drawing.Point(8, 115)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(273, 17)
		Me.ProgressBar.TabIndex = 10
		'
		'DTPMesAno
		'
		Me.DTPMesAno.CustomFormat = "dd/MM/yyyy"
		Me.DTPMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.DTPMesAno.Location = New System.Drawing.Point(56, 8)
		Me.DTPMesAno.Name = "DTPMesAno"
		Me.DTPMesAno.Size = New System.Drawing.Size(78, 21)
		Me.DTPMesAno.TabIndex = 1
		'
		'lblPerc
		'
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(280, 115)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 11
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(8, 99)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(315, 17)
		Me.lblInfo.TabIndex = 9
		'
		'lblCaminho
		'
		Me.lblCaminho.AutoSize = True
		Me.lblCaminho.BackColor = System.Drawing.SystemColors.Control
		Me.lblCaminho.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCaminho.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCaminho.Location = New System.Drawing.Point(8, 44)
		Me.lblCaminho.Name = "lblCaminho"
		Me.lblCaminho.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCaminho.Size = New System.Drawing.Size(52, 13)
		Me.lblCaminho.TabIndex = 4
		Me.lblCaminho.Text = "Caminho:"
		'
		'lblArquivo
		'
		Me.lblArquivo.AutoSize = True
		Me.lblArquivo.BackColor = System.Drawing.SystemColors.Control
		Me.lblArquivo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblArquivo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblArquivo.Location = New System.Drawing.Point(8, 76)
		Me.lblArquivo.Name = "lblArquivo"
		Me.lblArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblArquivo.Size = New System.Drawing.Size(48, 13)
		Me.lblArquivo.TabIndex = 7
		Me.lblArquivo.Text = "Arquivo:"
		'
		'lblMesAno
		'
		Me.lblMesAno.AutoSize = True
		Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
		Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMesAno.Location = New System.Drawing.Point(8, 12)
		Me.lblMesAno.Name = "lblMesAno"
		Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMesAno.Size = New System.Drawing.Size(53, 13)
		Me.lblMesAno.TabIndex = 0
		Me.lblMesAno.Text = "Mês/Ano:"
		'
		'lblSequencia
		'
		Me.lblSequencia.BackColor = System.Drawing.SystemColors.Control
		Me.lblSequencia.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSequencia.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSequencia.Location = New System.Drawing.Point(232, 12)
		Me.lblSequencia.Name = "lblSequencia"
		Me.lblSequencia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSequencia.Size = New System.Drawing.Size(56, 13)
		Me.lblSequencia.TabIndex = 2
		Me.lblSequencia.Text = "Sequência:"
		'
		'frmEnviarNis
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdFechar
		Me.ClientSize = New System.Drawing.Size(329, 169)
		Me.ControlBox = False
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdGerar)
		Me.Controls.Add(Me.cmdSalvarArq)
		Me.Controls.Add(Me.txtArquivo)
		Me.Controls.Add(Me.txtDir)
		Me.Controls.Add(Me.txtSequencia)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.DTPMesAno)
		Me.Controls.Add(Me.lblPerc)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.lblCaminho)
		Me.Controls.Add(Me.lblArquivo)
		Me.Controls.Add(Me.lblMesAno)
		Me.Controls.Add(Me.lblSequencia)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(302, 102)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmEnviarNis"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Envio do NIS"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents fbdNis As System.Windows.Forms.FolderBrowserDialog
#End Region
End Class
