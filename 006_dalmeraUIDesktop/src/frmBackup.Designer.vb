<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackup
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
	Public WithEvents opbMensal As System.Windows.Forms.RadioButton
	Public WithEvents opbDiario As System.Windows.Forms.RadioButton
	Public WithEvents txtZip As System.Windows.Forms.TextBox
	Public WithEvents txtInicio As System.Windows.Forms.TextBox
	Public WithEvents txtData As System.Windows.Forms.TextBox
	Public WithEvents txtFim As System.Windows.Forms.TextBox
	Public WithEvents txtDir As System.Windows.Forms.TextBox
	Public WithEvents cmdSalvarArq As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents DTPMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents lblArquivo As System.Windows.Forms.Label
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.opbMensal = New System.Windows.Forms.RadioButton
		Me.opbDiario = New System.Windows.Forms.RadioButton
		Me.txtZip = New System.Windows.Forms.TextBox
		Me.txtInicio = New System.Windows.Forms.TextBox
		Me.txtData = New System.Windows.Forms.TextBox
		Me.txtFim = New System.Windows.Forms.TextBox
		Me.txtDir = New System.Windows.Forms.TextBox
		Me.cmdSalvarArq = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.DTPMesAno = New System.Windows.Forms.DateTimePicker
		Me.lblArquivo = New System.Windows.Forms.Label
		Me._lblAux_4 = New System.Windows.Forms.Label
		Me._lblAux_3 = New System.Windows.Forms.Label
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.opbMensal.BackColor = System.Drawing.SystemColors.Control
		Me.opbMensal.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbMensal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbMensal.Location = New System.Drawing.Point(58, 81)
		Me.opbMensal.Name = "opbMensal"
		Me.opbMensal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbMensal.Size = New System.Drawing.Size(67, 16)
		Me.opbMensal.TabIndex = 16
		Me.opbMensal.TabStop = True
		Me.opbMensal.Text = "Mensal"
		Me.opbMensal.UseVisualStyleBackColor = False
		Me.opbDiario.BackColor = System.Drawing.SystemColors.Control
		Me.opbDiario.Checked = True
		Me.opbDiario.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbDiario.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbDiario.Location = New System.Drawing.Point(8, 81)
		Me.opbDiario.Name = "opbDiario"
		Me.opbDiario.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbDiario.Size = New System.Drawing.Size(54, 16)
		Me.opbDiario.TabIndex = 15
		Me.opbDiario.TabStop = True
		Me.opbDiario.Text = "Diário"
		Me.opbDiario.UseVisualStyleBackColor = False
		Me.txtZip.AcceptsReturn = True
		Me.txtZip.BackColor = System.Drawing.SystemColors.Window
		Me.txtZip.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZip.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZip.Location = New System.Drawing.Point(22, 118)
		Me.txtZip.MaxLength = 0
		Me.txtZip.Name = "txtZip"
		Me.txtZip.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZip.Size = New System.Drawing.Size(477, 22)
		Me.txtZip.TabIndex = 14
		Me.txtZip.TabStop = False
		Me.txtZip.Text = "Esta TextBox é usado internamente pelo AddZip, podendo fica escondida do usuário."
		Me.txtZip.Visible = False
		Me.txtInicio.AcceptsReturn = True
		Me.txtInicio.BackColor = System.Drawing.SystemColors.Control
		Me.txtInicio.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtInicio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtInicio.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtInicio.Location = New System.Drawing.Point(333, 4)
		Me.txtInicio.MaxLength = 0
		Me.txtInicio.Name = "txtInicio"
		Me.txtInicio.ReadOnly = True
		Me.txtInicio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtInicio.Size = New System.Drawing.Size(64, 21)
		Me.txtInicio.TabIndex = 5
		Me.txtInicio.TabStop = False
		Me.txtInicio.Text = "00:00:00"
		Me.txtInicio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtData.AcceptsReturn = True
		Me.txtData.BackColor = System.Drawing.SystemColors.Control
		Me.txtData.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtData.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtData.Location = New System.Drawing.Point(214, 4)
		Me.txtData.MaxLength = 0
		Me.txtData.Name = "txtData"
		Me.txtData.ReadOnly = True
		Me.txtData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtData.Size = New System.Drawing.Size(81, 21)
		Me.txtData.TabIndex = 3
		Me.txtData.TabStop = False
		Me.txtFim.AcceptsReturn = True
		Me.txtFim.BackColor = System.Drawing.SystemColors.Control
		Me.txtFim.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFim.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFim.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFim.Location = New System.Drawing.Point(434, 4)
		Me.txtFim.MaxLength = 0
		Me.txtFim.Name = "txtFim"
		Me.txtFim.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFim.Size = New System.Drawing.Size(64, 22)
		Me.txtFim.TabIndex = 7
		Me.txtFim.TabStop = False
		Me.txtFim.Text = "00:00:00"
		Me.txtFim.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtDir.AcceptsReturn = True
		Me.txtDir.BackColor = System.Drawing.SystemColors.Control
		Me.txtDir.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDir.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDir.Location = New System.Drawing.Point(62, 29)
		Me.txtDir.MaxLength = 0
		Me.txtDir.Name = "txtDir"
		Me.txtDir.ReadOnly = True
		Me.txtDir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDir.Size = New System.Drawing.Size(409, 21)
		Me.txtDir.TabIndex = 9
		Me.txtDir.TabStop = False
		Me.cmdSalvarArq.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvarArq.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvarArq.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvarArq.Location = New System.Drawing.Point(473, 30)
		Me.cmdSalvarArq.Name = "cmdSalvarArq"
		Me.cmdSalvarArq.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvarArq.Size = New System.Drawing.Size(25, 19)
		Me.cmdSalvarArq.TabIndex = 10
		Me.cmdSalvarArq.Text = "..."
		Me.cmdSalvarArq.UseVisualStyleBackColor = False
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(394, 74)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(105, 28)
		Me.cmdFechar.TabIndex = 13
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(288, 74)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(105, 28)
		Me.cmdOK.TabIndex = 12
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		Me.DTPMesAno.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.DTPMesAno.Location = New System.Drawing.Point(62, 4)
		Me.DTPMesAno.Name = "DTPMesAno"
		Me.DTPMesAno.Size = New System.Drawing.Size(86, 21)
		Me.DTPMesAno.TabIndex = 1
		Me.lblArquivo.BackColor = System.Drawing.SystemColors.Control
		Me.lblArquivo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblArquivo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblArquivo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblArquivo.Location = New System.Drawing.Point(131, 80)
		Me.lblArquivo.Name = "lblArquivo"
		Me.lblArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblArquivo.Size = New System.Drawing.Size(154, 17)
		Me.lblArquivo.TabIndex = 17
		Me._lblAux_4.AutoSize = True
		Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
		Me._lblAux_4.Location = New System.Drawing.Point(402, 8)
		Me._lblAux_4.Name = "_lblAux_4"
		Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_4.Size = New System.Drawing.Size(33, 13)
		Me._lblAux_4.TabIndex = 6
		Me._lblAux_4.Text = "Final:"
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(301, 8)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(36, 13)
		Me._lblAux_3.TabIndex = 4
		Me._lblAux_3.Text = "Inicio:"
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(176, 8)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(34, 13)
		Me._lblAux_2.TabIndex = 2
		Me._lblAux_2.Text = "Data:"
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(14, 54)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(485, 17)
		Me.lblInfo.TabIndex = 11
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(10, 33)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(52, 13)
		Me._lblAux_1.TabIndex = 8
		Me._lblAux_1.Text = "Caminho:"
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(11, 6)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(53, 13)
		Me._lblAux_0.TabIndex = 0
		Me._lblAux_0.Text = "Mês/Ano:"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(506, 114)
		Me.ControlBox = False
		Me.Controls.Add(opbMensal)
		Me.Controls.Add(opbDiario)
		Me.Controls.Add(txtZip)
		Me.Controls.Add(txtInicio)
		Me.Controls.Add(txtData)
		Me.Controls.Add(txtFim)
		Me.Controls.Add(txtDir)
		Me.Controls.Add(cmdSalvarArq)
		Me.Controls.Add(cmdFechar)
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(DTPMesAno)
		Me.Controls.Add(lblArquivo)
		Me.Controls.Add(_lblAux_4)
		Me.Controls.Add(_lblAux_3)
		Me.Controls.Add(_lblAux_2)
		Me.Controls.Add(lblInfo)
		Me.Controls.Add(_lblAux_1)
		Me.Controls.Add(_lblAux_0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(522, 153)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(522, 153)
		Me.Name = "frmBackup"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Backup"
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
