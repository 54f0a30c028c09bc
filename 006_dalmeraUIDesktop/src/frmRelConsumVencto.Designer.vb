<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRelConsumVencto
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
	Public WithEvents cboDia As System.Windows.Forms.ComboBox
	Public WithEvents txtMesAno As System.Windows.Forms.TextBox
	Public WithEvents cboBanco As System.Windows.Forms.ComboBox
	Public WithEvents lblDia As System.Windows.Forms.Label
	Public WithEvents lblBanco As System.Windows.Forms.Label
	Public WithEvents lblMesAno As System.Windows.Forms.Label
	Public WithEvents fmeAux As System.Windows.Forms.GroupBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdEmitir As System.Windows.Forms.Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblAcao As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.fmeAux = New System.Windows.Forms.GroupBox()
    Me.cboDia = New System.Windows.Forms.ComboBox()
    Me.txtMesAno = New System.Windows.Forms.TextBox()
    Me.cboBanco = New System.Windows.Forms.ComboBox()
    Me.lblDia = New System.Windows.Forms.Label()
    Me.lblBanco = New System.Windows.Forms.Label()
    Me.lblMesAno = New System.Windows.Forms.Label()
    Me.cmdFechar = New System.Windows.Forms.Button()
    Me.cmdEmitir = New System.Windows.Forms.Button()
    Me.ProgressBar = New System.Windows.Forms.ProgressBar()
    Me.lblInfo = New System.Windows.Forms.Label()
    Me.lblAcao = New System.Windows.Forms.Label()
    Me.lblPerc = New System.Windows.Forms.Label()
    Me.fmeAux.SuspendLayout
    Me.SuspendLayout
    '
    'fmeAux
    '
    Me.fmeAux.BackColor = System.Drawing.SystemColors.Control
    Me.fmeAux.Controls.Add(Me.cboDia)
    Me.fmeAux.Controls.Add(Me.txtMesAno)
    Me.fmeAux.Controls.Add(Me.cboBanco)
    Me.fmeAux.Controls.Add(Me.lblDia)
    Me.fmeAux.Controls.Add(Me.lblBanco)
    Me.fmeAux.Controls.Add(Me.lblMesAno)
    Me.fmeAux.ForeColor = System.Drawing.SystemColors.ControlText
    Me.fmeAux.Location = New System.Drawing.Point(5, -2)
    Me.fmeAux.Name = "fmeAux"
    Me.fmeAux.Padding = New System.Windows.Forms.Padding(0)
    Me.fmeAux.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.fmeAux.Size = New System.Drawing.Size(273, 81)
    Me.fmeAux.TabIndex = 0
    Me.fmeAux.TabStop = false
    '
    'cboDia
    '
    Me.cboDia.BackColor = System.Drawing.SystemColors.Window
    Me.cboDia.Cursor = System.Windows.Forms.Cursors.Default
    Me.cboDia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboDia.ForeColor = System.Drawing.SystemColors.WindowText
    Me.cboDia.Location = New System.Drawing.Point(207, 15)
    Me.cboDia.Name = "cboDia"
    Me.cboDia.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cboDia.Size = New System.Drawing.Size(60, 21)
    Me.cboDia.TabIndex = 4
    '
    'txtMesAno
    '
    Me.txtMesAno.AcceptsReturn = true
    Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
    Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtMesAno.Location = New System.Drawing.Point(55, 15)
    Me.txtMesAno.MaxLength = 0
    Me.txtMesAno.Name = "txtMesAno"
    Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtMesAno.Size = New System.Drawing.Size(65, 21)
    Me.txtMesAno.TabIndex = 2
    Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'cboBanco
    '
    Me.cboBanco.BackColor = System.Drawing.SystemColors.Window
    Me.cboBanco.Cursor = System.Windows.Forms.Cursors.Default
    Me.cboBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboBanco.ForeColor = System.Drawing.SystemColors.WindowText
    Me.cboBanco.Location = New System.Drawing.Point(56, 45)
    Me.cboBanco.Name = "cboBanco"
    Me.cboBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cboBanco.Size = New System.Drawing.Size(211, 21)
    Me.cboBanco.TabIndex = 6
    '
    'lblDia
    '
    Me.lblDia.AutoSize = true
    Me.lblDia.BackColor = System.Drawing.SystemColors.Control
    Me.lblDia.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblDia.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblDia.Location = New System.Drawing.Point(135, 19)
    Me.lblDia.Name = "lblDia"
    Me.lblDia.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblDia.Size = New System.Drawing.Size(66, 13)
    Me.lblDia.TabIndex = 3
    Me.lblDia.Text = "Vencimento:"
    '
    'lblBanco
    '
    Me.lblBanco.AutoSize = true
    Me.lblBanco.BackColor = System.Drawing.SystemColors.Control
    Me.lblBanco.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblBanco.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblBanco.Location = New System.Drawing.Point(5, 49)
    Me.lblBanco.Name = "lblBanco"
    Me.lblBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblBanco.Size = New System.Drawing.Size(40, 13)
    Me.lblBanco.TabIndex = 5
    Me.lblBanco.Text = "Banco:"
    '
    'lblMesAno
    '
    Me.lblMesAno.AutoSize = true
    Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
    Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblMesAno.Location = New System.Drawing.Point(5, 19)
    Me.lblMesAno.Name = "lblMesAno"
    Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblMesAno.Size = New System.Drawing.Size(53, 13)
    Me.lblMesAno.TabIndex = 1
    Me.lblMesAno.Text = "Mês/Ano:"
    '
    'cmdFechar
    '
    Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
    Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdFechar.Location = New System.Drawing.Point(289, 42)
    Me.cmdFechar.Name = "cmdFechar"
    Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
    Me.cmdFechar.TabIndex = 8
    Me.cmdFechar.Text = "&Fechar"
    Me.cmdFechar.UseVisualStyleBackColor = false
    '
    'cmdEmitir
    '
    Me.cmdEmitir.BackColor = System.Drawing.SystemColors.Control
    Me.cmdEmitir.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdEmitir.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdEmitir.Location = New System.Drawing.Point(289, 11)
    Me.cmdEmitir.Name = "cmdEmitir"
    Me.cmdEmitir.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdEmitir.Size = New System.Drawing.Size(73, 25)
    Me.cmdEmitir.TabIndex = 7
    Me.cmdEmitir.Text = "&Emitir"
    Me.cmdEmitir.UseVisualStyleBackColor = false
    '
    'ProgressBar
    '
    Me.ProgressBar.Location = New System.Drawing.Point(5, 119)
    Me.ProgressBar.Name = "ProgressBar"
    Me.ProgressBar.Size = New System.Drawing.Size(315, 17)
    Me.ProgressBar.TabIndex = 10
    '
    'lblInfo
    '
    Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
    Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblInfo.Location = New System.Drawing.Point(5, 103)
    Me.lblInfo.Name = "lblInfo"
    Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblInfo.Size = New System.Drawing.Size(357, 17)
    Me.lblInfo.TabIndex = 9
    '
    'lblAcao
    '
    Me.lblAcao.AutoSize = true
    Me.lblAcao.BackColor = System.Drawing.Color.Transparent
    Me.lblAcao.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblAcao.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblAcao.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblAcao.Location = New System.Drawing.Point(5, 87)
    Me.lblAcao.Name = "lblAcao"
    Me.lblAcao.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblAcao.Size = New System.Drawing.Size(2, 15)
    Me.lblAcao.TabIndex = 12
    '
    'lblPerc
    '
    Me.lblPerc.BackColor = System.Drawing.Color.Transparent
    Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblPerc.Location = New System.Drawing.Point(319, 119)
    Me.lblPerc.Name = "lblPerc"
    Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblPerc.Size = New System.Drawing.Size(43, 17)
    Me.lblPerc.TabIndex = 11
    Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'frmRelConsumVencto
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(367, 147)
    Me.ControlBox = false
    Me.Controls.Add(Me.fmeAux)
    Me.Controls.Add(Me.cmdFechar)
    Me.Controls.Add(Me.cmdEmitir)
    Me.Controls.Add(Me.ProgressBar)
    Me.Controls.Add(Me.lblInfo)
    Me.Controls.Add(Me.lblAcao)
    Me.Controls.Add(Me.lblPerc)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.KeyPreview = true
    Me.Location = New System.Drawing.Point(3, 22)
    Me.MaximizeBox = false
    Me.MinimizeBox = false
    Me.Name = "frmRelConsumVencto"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Vencto Consumidores por Banco"
    Me.fmeAux.ResumeLayout(false)
    Me.fmeAux.PerformLayout
    Me.ResumeLayout(false)
    Me.PerformLayout

End Sub
#End Region 
End Class
