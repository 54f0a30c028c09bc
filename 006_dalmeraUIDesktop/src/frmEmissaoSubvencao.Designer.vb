<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmissaoSubvencao
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		Call InitializeComponent()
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
	Public WithEvents txtSequencia As System.Windows.Forms.TextBox
	Public WithEvents txtArquivo As System.Windows.Forms.TextBox
	Public WithEvents cmdArquivo As System.Windows.Forms.Button
	Public WithEvents cmbOperacao As System.Windows.Forms.ComboBox
	Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents fmeAux As System.Windows.Forms.GroupBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdGerar As System.Windows.Forms.Button
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public dialArqOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fmeAux = New System.Windows.Forms.GroupBox
		Me.txtSequencia = New System.Windows.Forms.TextBox
		Me.txtArquivo = New System.Windows.Forms.TextBox
		Me.cmdArquivo = New System.Windows.Forms.Button
		Me.cmbOperacao = New System.Windows.Forms.ComboBox
		Me.dtpMesAno = New System.Windows.Forms.DateTimePicker
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._lblAux_3 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdGerar = New System.Windows.Forms.Button
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog
		Me.lblPerc = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.fbdSubvencao = New System.Windows.Forms.FolderBrowserDialog
		Me.fmeAux.SuspendLayout()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.fmeAux.BackColor = System.Drawing.SystemColors.Control
		Me.fmeAux.Controls.Add(Me.txtSequencia)
		Me.fmeAux.Controls.Add(Me.txtArquivo)
		Me.fmeAux.Controls.Add(Me.cmdArquivo)
		Me.fmeAux.Controls.Add(Me.cmbOperacao)
		Me.fmeAux.Controls.Add(Me.dtpMesAno)
		Me.fmeAux.Controls.Add(Me._lblAux_1)
		Me.fmeAux.Controls.Add(Me._lblAux_3)
		Me.fmeAux.Controls.Add(Me._lblAux_0)
		Me.fmeAux.Controls.Add(Me._lblAux_2)
		Me.fmeAux.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.Location = New System.Drawing.Point(6, -2)
		Me.fmeAux.Name = "fmeAux"
		Me.fmeAux.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeAux.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeAux.Size = New System.Drawing.Size(384, 93)
		Me.fmeAux.TabIndex = 0
		Me.fmeAux.TabStop = False
		Me.txtSequencia.AcceptsReturn = True
		Me.txtSequencia.BackColor = System.Drawing.SystemColors.Window
		Me.txtSequencia.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSequencia.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSequencia.Location = New System.Drawing.Point(326, 12)
		Me.txtSequencia.MaxLength = 3
		Me.txtSequencia.Name = "txtSequencia"
		Me.txtSequencia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSequencia.Size = New System.Drawing.Size(49, 21)
		Me.txtSequencia.TabIndex = 4
		Me.txtSequencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtArquivo.AcceptsReturn = True
		Me.txtArquivo.BackColor = System.Drawing.SystemColors.Window
		Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArquivo.Location = New System.Drawing.Point(62, 62)
		Me.txtArquivo.MaxLength = 0
		Me.txtArquivo.Name = "txtArquivo"
		Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtArquivo.Size = New System.Drawing.Size(281, 21)
		Me.txtArquivo.TabIndex = 8
		Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdArquivo.Location = New System.Drawing.Point(350, 62)
		Me.cmdArquivo.Name = "cmdArquivo"
		Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdArquivo.Size = New System.Drawing.Size(25, 21)
		Me.cmdArquivo.TabIndex = 9
		Me.cmdArquivo.Text = "..."
		Me.cmdArquivo.UseVisualStyleBackColor = False
		Me.cmbOperacao.BackColor = System.Drawing.SystemColors.Window
		Me.cmbOperacao.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbOperacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbOperacao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbOperacao.Location = New System.Drawing.Point(62, 37)
		Me.cmbOperacao.Name = "cmbOperacao"
		Me.cmbOperacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbOperacao.Size = New System.Drawing.Size(313, 21)
		Me.cmbOperacao.TabIndex = 6
		Me.dtpMesAno.Location = New System.Drawing.Point(62, 12)
		Me.dtpMesAno.Name = "dtpMesAno"
		Me.dtpMesAno.Size = New System.Drawing.Size(201, 21)
		Me.dtpMesAno.TabIndex = 2
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(270, 16)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(59, 13)
		Me._lblAux_1.TabIndex = 3
		Me._lblAux_1.Text = "Sequência:"
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(6, 66)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(48, 13)
		Me._lblAux_3.TabIndex = 7
		Me._lblAux_3.Text = "Arquivo:"
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(6, 16)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(53, 13)
		Me._lblAux_0.TabIndex = 1
		Me._lblAux_0.Text = "Mês/Ano:"
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(6, 41)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(58, 13)
		Me._lblAux_2.TabIndex = 5
		Me._lblAux_2.Text = "Operação:"
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(395, 49)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 11
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.cmdGerar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGerar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGerar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGerar.Location = New System.Drawing.Point(395, 18)
		Me.cmdGerar.Name = "cmdGerar"
		Me.cmdGerar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGerar.Size = New System.Drawing.Size(73, 25)
		Me.cmdGerar.TabIndex = 10
		Me.cmdGerar.Text = "&Gerar"
		Me.cmdGerar.UseVisualStyleBackColor = False
		Me.ProgressBar.Location = New System.Drawing.Point(6, 110)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(420, 17)
		Me.ProgressBar.TabIndex = 13
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(425, 110)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 14
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(6, 94)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(462, 17)
		Me.lblInfo.TabIndex = 12
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(473, 135)
		Me.ControlBox = False
		Me.Controls.Add(Me.fmeAux)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdGerar)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.lblPerc)
		Me.Controls.Add(Me.lblInfo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmEmissaoSubvencao"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Controle de Subvenções"
		Me.fmeAux.ResumeLayout(False)
		Me.fmeAux.PerformLayout()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents fbdSubvencao As System.Windows.Forms.FolderBrowserDialog
#End Region
End Class
