<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRelMercado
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
	Public WithEvents pgb As System.Windows.Forms.ProgressBar
	Public WithEvents cTipo As System.Windows.Forms.ComboBox
	Public WithEvents tMesAno As System.Windows.Forms.TextBox
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents info As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelMercado))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.pgb = New System.Windows.Forms.ProgressBar
        Me.cTipo = New System.Windows.Forms.ComboBox
        Me.tMesAno = New System.Windows.Forms.TextBox
        Me.Command2 = New System.Windows.Forms.Button
        Me.Command1 = New System.Windows.Forms.Button
        Me.info = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'pgb
        '
        Me.pgb.Location = New System.Drawing.Point(31, 103)
        Me.pgb.Name = "pgb"
        Me.pgb.Size = New System.Drawing.Size(298, 18)
        Me.pgb.TabIndex = 6
        '
        'cTipo
        '
        Me.cTipo.BackColor = System.Drawing.SystemColors.Window
        Me.cTipo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cTipo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cTipo.Items.AddRange(New Object() {"Municipio", "Zona"})
        Me.cTipo.Location = New System.Drawing.Point(133, 35)
        Me.cTipo.Name = "cTipo"
        Me.cTipo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cTipo.Size = New System.Drawing.Size(105, 21)
        Me.cTipo.TabIndex = 4
        '
        'tMesAno
        '
        Me.tMesAno.AcceptsReturn = True
        Me.tMesAno.BackColor = System.Drawing.SystemColors.Window
        Me.tMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tMesAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tMesAno.Location = New System.Drawing.Point(29, 35)
        Me.tMesAno.MaxLength = 0
        Me.tMesAno.Name = "tMesAno"
        Me.tMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tMesAno.Size = New System.Drawing.Size(69, 21)
        Me.tMesAno.TabIndex = 2
        Me.tMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(256, 144)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(73, 25)
        Me.Command2.TabIndex = 1
        Me.Command2.Text = "&Fechar"
        Me.Command2.UseVisualStyleBackColor = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(168, 144)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(73, 25)
        Me.Command1.TabIndex = 0
        Me.Command1.Text = "&Emitir"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'info
        '
        Me.info.BackColor = System.Drawing.SystemColors.Control
        Me.info.Cursor = System.Windows.Forms.Cursors.Default
        Me.info.ForeColor = System.Drawing.SystemColors.ControlText
        Me.info.Location = New System.Drawing.Point(34, 70)
        Me.info.Name = "info"
        Me.info.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.info.Size = New System.Drawing.Size(293, 26)
        Me.info.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(132, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Tipo:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(28, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Mes/Ano:"
        '
        'frmRelMercado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(349, 178)
        Me.Controls.Add(Me.pgb)
        Me.Controls.Add(Me.cTipo)
        Me.Controls.Add(Me.tMesAno)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.info)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(202, 181)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRelMercado"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório de Mercado"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
