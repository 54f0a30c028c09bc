<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSortConsum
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
	Public WithEvents cmdArquivo As System.Windows.Forms.Button
	Public WithEvents txtDir As System.Windows.Forms.TextBox
	Public WithEvents cmdGerar As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents DTPMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblMesAno As System.Windows.Forms.Label
	Public WithEvents lblArquivo As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSortConsum))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdArquivo = New System.Windows.Forms.Button()
		Me.txtDir = New System.Windows.Forms.TextBox()
		Me.cmdGerar = New System.Windows.Forms.Button()
		Me.cmdFechar = New System.Windows.Forms.Button()
		Me.ProgressBar = New System.Windows.Forms.ProgressBar()
		Me.DTPMesAno = New System.Windows.Forms.DateTimePicker()
		Me.lblPerc = New System.Windows.Forms.Label()
		Me.lblInfo = New System.Windows.Forms.Label()
		Me.lblMesAno = New System.Windows.Forms.Label()
		Me.lblArquivo = New System.Windows.Forms.Label()
		Me.fbdNis = New System.Windows.Forms.FolderBrowserDialog()
		Me.SuspendLayout()
		'
		'cmdArquivo
		'
		Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdArquivo.Location = New System.Drawing.Point(59, 33)
		Me.cmdArquivo.Name = "cmdArquivo"
		Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdArquivo.Size = New System.Drawing.Size(28, 21)
		Me.cmdArquivo.TabIndex = 2
		Me.cmdArquivo.Text = "..."
		Me.cmdArquivo.UseVisualStyleBackColor = False
		'
		'txtDir
		'
		Me.txtDir.AcceptsReturn = True
		Me.txtDir.BackColor = System.Drawing.SystemColors.Control
		Me.txtDir.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDir.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDir.Location = New System.Drawing.Point(90, 33)
		Me.txtDir.MaxLength = 0
		Me.txtDir.Name = "txtDir"
		Me.txtDir.ReadOnly = True
		Me.txtDir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDir.Size = New System.Drawing.Size(288, 21)
		Me.txtDir.TabIndex = 3
		'
		'cmdGerar
		'
		Me.cmdGerar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGerar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGerar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGerar.Location = New System.Drawing.Point(228, 96)
		Me.cmdGerar.Name = "cmdGerar"
		Me.cmdGerar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGerar.Size = New System.Drawing.Size(71, 25)
		Me.cmdGerar.TabIndex = 7
		Me.cmdGerar.Text = "&Gerar"
		Me.cmdGerar.UseVisualStyleBackColor = False
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(306, 96)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(71, 25)
		Me.cmdFechar.TabIndex = 8
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'ProgressBar
		'
		Me.ProgressBar.Location = New System.Drawing.Point(9, 74)
		Me.ProgressBar.Maximum = 1
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(324, 17)
		Me.ProgressBar.TabIndex = 5
		'
		'DTPMesAno
		'
		Me.DTPMesAno.Location = New System.Drawing.Point(59, 8)
		Me.DTPMesAno.Name = "DTPMesAno"
		Me.DTPMesAno.Size = New System.Drawing.Size(222, 21)
		Me.DTPMesAno.TabIndex = 9
		'
		'lblPerc
		'
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(333, 74)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 6
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(9, 58)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(367, 17)
		Me.lblInfo.TabIndex = 4
		'
		'lblMesAno
		'
		Me.lblMesAno.AutoSize = True
		Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
		Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMesAno.Location = New System.Drawing.Point(10, 11)
		Me.lblMesAno.Name = "lblMesAno"
		Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMesAno.Size = New System.Drawing.Size(53, 13)
		Me.lblMesAno.TabIndex = 0
		Me.lblMesAno.Text = "Mês/Ano:"
		'
		'lblArquivo
		'
		Me.lblArquivo.AutoSize = True
		Me.lblArquivo.BackColor = System.Drawing.SystemColors.Control
		Me.lblArquivo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblArquivo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblArquivo.Location = New System.Drawing.Point(10, 37)
		Me.lblArquivo.Name = "lblArquivo"
		Me.lblArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblArquivo.Size = New System.Drawing.Size(48, 13)
		Me.lblArquivo.TabIndex = 1
		Me.lblArquivo.Text = "Arquivo:"
		'
		'frmSortConsum
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdFechar
		Me.ClientSize = New System.Drawing.Size(390, 131)
		Me.Controls.Add(Me.cmdArquivo)
		Me.Controls.Add(Me.txtDir)
		Me.Controls.Add(Me.cmdGerar)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.DTPMesAno)
		Me.Controls.Add(Me.lblPerc)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.lblMesAno)
		Me.Controls.Add(Me.lblArquivo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(177, 102)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSortConsum"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Geração de Sorteio RES.505/2001"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents fbdNis As System.Windows.Forms.FolderBrowserDialog
#End Region 
End Class
