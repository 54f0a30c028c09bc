<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConsultaBoletoHibridoBancos
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents optB As System.Windows.Forms.RadioButton
	Friend WithEvents optA As System.Windows.Forms.RadioButton
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents txtMesAno As System.Windows.Forms.TextBox
	Public WithEvents lblZlc As System.Windows.Forms.Label
	Public WithEvents lblMesAno As System.Windows.Forms.Label
	Public WithEvents cmdConsultar As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents lvwBoletoHibrido As System.Windows.Forms.ListView
	Public WithEvents pgb As System.Windows.Forms.ProgressBar
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.optB = New System.Windows.Forms.RadioButton
		Me.optA = New System.Windows.Forms.RadioButton
		Me.txtConta = New System.Windows.Forms.TextBox
		Me.txtLivro = New System.Windows.Forms.TextBox
		Me.txtZona = New System.Windows.Forms.TextBox
		Me.txtMesAno = New System.Windows.Forms.TextBox
		Me.lblZlc = New System.Windows.Forms.Label
		Me.lblMesAno = New System.Windows.Forms.Label
		Me.cmdConsultar = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.lvwBoletoHibrido = New System.Windows.Forms.ListView
		Me.pgb = New System.Windows.Forms.ProgressBar
		Me.SuspendLayout()
		Me.optB.AutoSize = True
		Me.optB.Checked = True
		Me.optB.Location = New System.Drawing.Point(86, 66)
		Me.optB.Name = "optB"
		Me.optB.Size = New System.Drawing.Size(64, 17)
		Me.optB.TabIndex = 38
		Me.optB.TabStop = True
		Me.optB.Text = "Grupa B"
		Me.optB.UseVisualStyleBackColor = True
		Me.optA.AutoSize = True
		Me.optA.Location = New System.Drawing.Point(11, 66)
		Me.optA.Name = "optA"
		Me.optA.Size = New System.Drawing.Size(64, 17)
		Me.optA.TabIndex = 40
		Me.optA.Text = "Grupo A"
		Me.optA.UseVisualStyleBackColor = True
		Me.txtConta.AcceptsReturn = True
		Me.txtConta.BackColor = System.Drawing.SystemColors.Window
		Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConta.Location = New System.Drawing.Point(141, 39)
		Me.txtConta.MaxLength = 0
		Me.txtConta.Name = "txtConta"
		Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConta.Size = New System.Drawing.Size(57, 20)
		Me.txtConta.TabIndex = 37
		Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtLivro.AcceptsReturn = True
		Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
		Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLivro.Location = New System.Drawing.Point(110, 39)
		Me.txtLivro.MaxLength = 0
		Me.txtLivro.Name = "txtLivro"
		Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLivro.Size = New System.Drawing.Size(29, 20)
		Me.txtLivro.TabIndex = 36
		Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtZona.AcceptsReturn = True
		Me.txtZona.BackColor = System.Drawing.SystemColors.Window
		Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZona.Location = New System.Drawing.Point(69, 39)
		Me.txtZona.MaxLength = 0
		Me.txtZona.Name = "txtZona"
		Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZona.Size = New System.Drawing.Size(38, 20)
		Me.txtZona.TabIndex = 35
		Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtMesAno.AcceptsReturn = True
		Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
		Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMesAno.Location = New System.Drawing.Point(68, 13)
		Me.txtMesAno.MaxLength = 7
		Me.txtMesAno.Name = "txtMesAno"
		Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMesAno.Size = New System.Drawing.Size(57, 20)
		Me.txtMesAno.TabIndex = 34
		Me.lblZlc.BackColor = System.Drawing.SystemColors.Control
		Me.lblZlc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblZlc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblZlc.Location = New System.Drawing.Point(14, 42)
		Me.lblZlc.Name = "lblZlc"
		Me.lblZlc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblZlc.Size = New System.Drawing.Size(38, 13)
		Me.lblZlc.TabIndex = 39
		Me.lblZlc.Text = "Z.L.C:"
		Me.lblMesAno.AutoSize = True
		Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
		Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMesAno.Location = New System.Drawing.Point(12, 16)
		Me.lblMesAno.Name = "lblMesAno"
		Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMesAno.Size = New System.Drawing.Size(54, 13)
		Me.lblMesAno.TabIndex = 33
		Me.lblMesAno.Text = "Mês/Ano:"
		Me.cmdConsultar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdConsultar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdConsultar.Enabled = False
		Me.cmdConsultar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdConsultar.Location = New System.Drawing.Point(136, 300)
		Me.cmdConsultar.Name = "cmdConsultar"
		Me.cmdConsultar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdConsultar.Size = New System.Drawing.Size(71, 25)
		Me.cmdConsultar.TabIndex = 42
		Me.cmdConsultar.Text = "&Consultar"
		Me.cmdConsultar.UseVisualStyleBackColor = False
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(213, 300)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(71, 25)
		Me.cmdFechar.TabIndex = 41
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.lvwBoletoHibrido.BackColor = System.Drawing.SystemColors.Window
		Me.lvwBoletoHibrido.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwBoletoHibrido.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwBoletoHibrido.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwBoletoHibrido.FullRowSelect = True
		Me.lvwBoletoHibrido.GridLines = True
		Me.lvwBoletoHibrido.HideSelection = False
		Me.lvwBoletoHibrido.Location = New System.Drawing.Point(9, 108)
		Me.lvwBoletoHibrido.Name = "lvwBoletoHibrido"
		Me.lvwBoletoHibrido.Size = New System.Drawing.Size(275, 169)
		Me.lvwBoletoHibrido.TabIndex = 43
		Me.lvwBoletoHibrido.UseCompatibleStateImageBehavior = False
		Me.lvwBoletoHibrido.View = System.Windows.Forms.View.Details
		Me.pgb.Location = New System.Drawing.Point(9, 283)
		Me.pgb.Name = "pgb"
		Me.pgb.Size = New System.Drawing.Size(273, 12)
		Me.pgb.TabIndex = 44
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(294, 332)
		Me.ControlBox = False
		Me.Controls.Add(Me.pgb)
		Me.Controls.Add(Me.lvwBoletoHibrido)
		Me.Controls.Add(Me.cmdConsultar)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.optB)
		Me.Controls.Add(Me.optA)
		Me.Controls.Add(Me.txtConta)
		Me.Controls.Add(Me.txtLivro)
		Me.Controls.Add(Me.txtZona)
		Me.Controls.Add(Me.txtMesAno)
		Me.Controls.Add(Me.lblZlc)
		Me.Controls.Add(Me.lblMesAno)
		Me.Margin = New System.Windows.Forms.Padding(2)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(310, 371)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(310, 371)
		Me.Name = "frmConsultaBoletoHibridoBancos"
		Me.ShowIcon = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Consulta Boleto Híbrido"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
