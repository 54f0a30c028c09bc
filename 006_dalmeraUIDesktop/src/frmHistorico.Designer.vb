<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHistorico
#Region "Código gerado pelo Windows Form Designer "
	Inherits System.Windows.Forms.Form

	'Descartar substituições de formulário para limpar a lista de componentes.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Exigido pelo Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtNomeCons As System.Windows.Forms.TextBox
	Public WithEvents txtProc As System.Windows.Forms.TextBox
	Public WithEvents txtHistorico As System.Windows.Forms.TextBox
	Public WithEvents cmdProc As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents FrameConsulta As System.Windows.Forms.GroupBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdImp As System.Windows.Forms.Button
	Public WithEvents cmdEditSv As System.Windows.Forms.Button
	'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
	'Ele pode ser modificado usando o Windows Form Designer.
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.FrameConsulta = New System.Windows.Forms.GroupBox
		Me.txtNomeCons = New System.Windows.Forms.TextBox
		Me.txtProc = New System.Windows.Forms.TextBox
		Me.txtHistorico = New System.Windows.Forms.TextBox
		Me.cmdProc = New System.Windows.Forms.Button
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdImp = New System.Windows.Forms.Button
		Me.cmdEditSv = New System.Windows.Forms.Button
		Me.FrameConsulta.SuspendLayout()
		Me.SuspendLayout()
		Me.FrameConsulta.BackColor = System.Drawing.SystemColors.Control
		Me.FrameConsulta.Controls.Add(txtNomeCons)
		Me.FrameConsulta.Controls.Add(txtProc)
		Me.FrameConsulta.Controls.Add(txtHistorico)
		Me.FrameConsulta.Controls.Add(cmdProc)
		Me.FrameConsulta.Controls.Add(Label2)
		Me.FrameConsulta.Controls.Add(Label1)
		Me.FrameConsulta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FrameConsulta.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FrameConsulta.Location = New System.Drawing.Point(8, 8)
		Me.FrameConsulta.Name = "FrameConsulta"
		Me.FrameConsulta.Padding = New System.Windows.Forms.Padding(0)
		Me.FrameConsulta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FrameConsulta.Size = New System.Drawing.Size(665, 417)
		Me.FrameConsulta.TabIndex = 0
		Me.FrameConsulta.TabStop = False
		Me.FrameConsulta.Text = "Histórico"
		Me.txtNomeCons.AcceptsReturn = True
		Me.txtNomeCons.BackColor = System.Drawing.SystemColors.Control
		Me.txtNomeCons.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtNomeCons.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNomeCons.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNomeCons.ForeColor = System.Drawing.SystemColors.Highlight
		Me.txtNomeCons.Location = New System.Drawing.Point(56, 24)
		Me.txtNomeCons.MaxLength = 0
		Me.txtNomeCons.Name = "txtNomeCons"
		Me.txtNomeCons.ReadOnly = True
		Me.txtNomeCons.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNomeCons.Size = New System.Drawing.Size(422, 19)
		Me.txtNomeCons.TabIndex = 5
		Me.txtProc.AcceptsReturn = True
		Me.txtProc.BackColor = System.Drawing.SystemColors.Window
		Me.txtProc.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtProc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtProc.Location = New System.Drawing.Point(64, 384)
		Me.txtProc.MaxLength = 0
		Me.txtProc.Name = "txtProc"
		Me.txtProc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtProc.Size = New System.Drawing.Size(249, 21)
		Me.txtProc.TabIndex = 2
		Me.txtHistorico.AcceptsReturn = True
		Me.txtHistorico.BackColor = System.Drawing.SystemColors.Window
		Me.txtHistorico.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtHistorico.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHistorico.Location = New System.Drawing.Point(8, 56)
		Me.txtHistorico.MaxLength = 0
		Me.txtHistorico.Multiline = True
		Me.txtHistorico.Name = "txtHistorico"
		Me.txtHistorico.ReadOnly = True
		Me.txtHistorico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHistorico.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtHistorico.Size = New System.Drawing.Size(649, 321)
		Me.txtHistorico.TabIndex = 1
		Me.txtHistorico.Tag = "1"
		Me.cmdProc.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProc.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProc.Location = New System.Drawing.Point(320, 384)
		Me.cmdProc.Name = "cmdProc"
		Me.cmdProc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProc.Size = New System.Drawing.Size(81, 25)
		Me.cmdProc.TabIndex = 4
		Me.cmdProc.Tag = "0"
		Me.cmdProc.Text = "Procurar"
		Me.cmdProc.UseVisualStyleBackColor = False
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(43, 15)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = "Nome:"
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 387)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(59, 13)
		Me.Label1.TabIndex = 3
		Me.Label1.Text = "Procurar:"
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(592, 432)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(81, 25)
		Me.cmdFechar.TabIndex = 7
		Me.cmdFechar.Text = "Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.cmdImp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImp.Location = New System.Drawing.Point(512, 432)
		Me.cmdImp.Name = "cmdImp"
		Me.cmdImp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImp.Size = New System.Drawing.Size(81, 25)
		Me.cmdImp.TabIndex = 8
		Me.cmdImp.Text = "Imprimir"
		Me.cmdImp.UseVisualStyleBackColor = False
		Me.cmdEditSv.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEditSv.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEditSv.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEditSv.Location = New System.Drawing.Point(432, 432)
		Me.cmdEditSv.Name = "cmdEditSv"
		Me.cmdEditSv.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEditSv.Size = New System.Drawing.Size(81, 25)
		Me.cmdEditSv.TabIndex = 9
		Me.cmdEditSv.Text = "Editar"
		Me.cmdEditSv.UseVisualStyleBackColor = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(681, 465)
		Me.ControlBox = False
		Me.Controls.Add(Me.FrameConsulta)
		Me.Controls.Add(cmdFechar)
		Me.Controls.Add(cmdImp)
		Me.Controls.Add(cmdEditSv)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(23, 43)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmHistorico"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Histórico "
		Me.FrameConsulta.ResumeLayout(False)
		Me.FrameConsulta.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
