<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRelConvenios
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents chkReserva As System.Windows.Forms.CheckBox
	Public WithEvents DTPInicial As System.Windows.Forms.DateTimePicker
	Public WithEvents DTPFinal As System.Windows.Forms.DateTimePicker
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents FramePeriodo As System.Windows.Forms.GroupBox
	Public WithEvents chkArrecadar As System.Windows.Forms.CheckBox
	Public WithEvents chkArrecadado As System.Windows.Forms.CheckBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdEmitir As System.Windows.Forms.Button
	Public WithEvents cmbConv As System.Windows.Forms.ComboBox
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkReserva = New System.Windows.Forms.CheckBox
		Me.FramePeriodo = New System.Windows.Forms.GroupBox
		Me.DTPInicial = New System.Windows.Forms.DateTimePicker
		Me.DTPFinal = New System.Windows.Forms.DateTimePicker
		Me._Label1_2 = New System.Windows.Forms.Label
		Me._Label1_1 = New System.Windows.Forms.Label
		Me.chkArrecadar = New System.Windows.Forms.CheckBox
		Me.chkArrecadado = New System.Windows.Forms.CheckBox
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdEmitir = New System.Windows.Forms.Button
		Me.cmbConv = New System.Windows.Forms.ComboBox
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.lblPerc = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me._Label1_0 = New System.Windows.Forms.Label
		Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.FramePeriodo.SuspendLayout()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.chkReserva.BackColor = System.Drawing.SystemColors.Control
		Me.chkReserva.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkReserva.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkReserva.Location = New System.Drawing.Point(273, 95)
		Me.chkReserva.Name = "chkReserva"
		Me.chkReserva.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkReserva.Size = New System.Drawing.Size(134, 18)
		Me.chkReserva.TabIndex = 9
		Me.chkReserva.TabStop = False
		Me.chkReserva.Text = "Enviado p/ Reserva"
		Me.chkReserva.UseVisualStyleBackColor = False
		Me.chkReserva.Visible = False
		Me.FramePeriodo.BackColor = System.Drawing.SystemColors.Control
		Me.FramePeriodo.Controls.Add(Me.DTPInicial)
		Me.FramePeriodo.Controls.Add(Me.DTPFinal)
		Me.FramePeriodo.Controls.Add(Me._Label1_2)
		Me.FramePeriodo.Controls.Add(Me._Label1_1)
		Me.FramePeriodo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FramePeriodo.Location = New System.Drawing.Point(8, 48)
		Me.FramePeriodo.Name = "FramePeriodo"
		Me.FramePeriodo.Padding = New System.Windows.Forms.Padding(0)
		Me.FramePeriodo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FramePeriodo.Size = New System.Drawing.Size(259, 44)
		Me.FramePeriodo.TabIndex = 2
		Me.FramePeriodo.TabStop = False
		Me.FramePeriodo.Text = "Período"
		Me.DTPInicial.CustomFormat = "dd/MM/yyyy"
		Me.DTPInicial.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.DTPInicial.Location = New System.Drawing.Point(49, 13)
		Me.DTPInicial.Name = "DTPInicial"
		Me.DTPInicial.Size = New System.Drawing.Size(77, 21)
		Me.DTPInicial.TabIndex = 4
		Me.DTPFinal.CustomFormat = "dd/MM/yyyy"
		Me.DTPFinal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.DTPFinal.Location = New System.Drawing.Point(171, 13)
		Me.DTPFinal.Name = "DTPFinal"
		Me.DTPFinal.Size = New System.Drawing.Size(79, 21)
		Me.DTPFinal.TabIndex = 6
		Me._Label1_2.AutoSize = True
		Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_2, CType(2, Short))
		Me._Label1_2.Location = New System.Drawing.Point(132, 17)
		Me._Label1_2.Name = "_Label1_2"
		Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_2.Size = New System.Drawing.Size(33, 13)
		Me._Label1_2.TabIndex = 5
		Me._Label1_2.Text = "Final:"
		Me._Label1_1.AutoSize = True
		Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
		Me._Label1_1.Location = New System.Drawing.Point(5, 17)
		Me._Label1_1.Name = "_Label1_1"
		Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_1.Size = New System.Drawing.Size(38, 13)
		Me._Label1_1.TabIndex = 3
		Me._Label1_1.Text = "Inicial:"
		Me.chkArrecadar.BackColor = System.Drawing.SystemColors.Control
		Me.chkArrecadar.Checked = True
		Me.chkArrecadar.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkArrecadar.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkArrecadar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkArrecadar.Location = New System.Drawing.Point(273, 75)
		Me.chkArrecadar.Name = "chkArrecadar"
		Me.chkArrecadar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkArrecadar.Size = New System.Drawing.Size(92, 17)
		Me.chkArrecadar.TabIndex = 8
		Me.chkArrecadar.Text = "Arrecadar"
		Me.chkArrecadar.UseVisualStyleBackColor = False
		Me.chkArrecadado.BackColor = System.Drawing.SystemColors.Control
		Me.chkArrecadado.Checked = True
		Me.chkArrecadado.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkArrecadado.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkArrecadado.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkArrecadado.Location = New System.Drawing.Point(273, 56)
		Me.chkArrecadado.Name = "chkArrecadado"
		Me.chkArrecadado.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkArrecadado.Size = New System.Drawing.Size(93, 17)
		Me.chkArrecadado.TabIndex = 7
		Me.chkArrecadado.Text = "Arrecadado"
		Me.chkArrecadado.UseVisualStyleBackColor = False
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(442, 56)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 11
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.cmdEmitir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEmitir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEmitir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEmitir.Location = New System.Drawing.Point(368, 56)
		Me.cmdEmitir.Name = "cmdEmitir"
		Me.cmdEmitir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEmitir.Size = New System.Drawing.Size(73, 25)
		Me.cmdEmitir.TabIndex = 10
		Me.cmdEmitir.Text = "&Emitir"
		Me.cmdEmitir.UseVisualStyleBackColor = False
		Me.cmbConv.BackColor = System.Drawing.SystemColors.Window
		Me.cmbConv.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbConv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbConv.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbConv.Location = New System.Drawing.Point(8, 22)
		Me.cmbConv.Name = "cmbConv"
		Me.cmbConv.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbConv.Size = New System.Drawing.Size(506, 21)
		Me.cmbConv.TabIndex = 1
		Me.ProgressBar.Location = New System.Drawing.Point(8, 134)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(464, 17)
		Me.ProgressBar.TabIndex = 13
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(471, 134)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 14
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblInfo.BackColor = System.Drawing.Color.Transparent
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(8, 116)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(506, 19)
		Me.lblInfo.TabIndex = 12
		Me._Label1_0.AutoSize = True
		Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
		Me._Label1_0.Location = New System.Drawing.Point(7, 8)
		Me._Label1_0.Name = "_Label1_0"
		Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_0.Size = New System.Drawing.Size(57, 13)
		Me._Label1_0.TabIndex = 0
		Me._Label1_0.Text = "Convênios"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdFechar
		Me.ClientSize = New System.Drawing.Size(520, 162)
		Me.ControlBox = False
		Me.Controls.Add(Me.chkReserva)
		Me.Controls.Add(Me.FramePeriodo)
		Me.Controls.Add(Me.chkArrecadar)
		Me.Controls.Add(Me.chkArrecadado)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdEmitir)
		Me.Controls.Add(Me.cmbConv)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.lblPerc)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me._Label1_0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRelConvenios"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Relatório de Convênios"
		Me.FramePeriodo.ResumeLayout(False)
		Me.FramePeriodo.PerformLayout()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
