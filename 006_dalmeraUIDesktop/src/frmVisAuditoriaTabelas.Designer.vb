<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmVisAuditoriaTabelas
	Inherits System.Windows.Forms.Form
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
	Public WithEvents txtFiltro As System.Windows.Forms.TextBox
	Public WithEvents cmbCampos As System.Windows.Forms.ComboBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents cmdLocalizar As System.Windows.Forms.Button
	Public WithEvents lsbComentarios As System.Windows.Forms.ListBox
	Public WithEvents lsbTabelas As System.Windows.Forms.ListBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtFiltro = New System.Windows.Forms.TextBox
		Me.cmbCampos = New System.Windows.Forms.ComboBox
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdImprimir = New System.Windows.Forms.Button
		Me.cmdLocalizar = New System.Windows.Forms.Button
		Me.lsbComentarios = New System.Windows.Forms.ListBox
		Me.lsbTabelas = New System.Windows.Forms.ListBox
		Me.lvwDados = New System.Windows.Forms.ListView()
		Me.SuspendLayout()
		Me.txtFiltro.AcceptsReturn = True
		Me.txtFiltro.BackColor = System.Drawing.SystemColors.Window
		Me.txtFiltro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFiltro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFiltro.Location = New System.Drawing.Point(261, 39)
		Me.txtFiltro.MaxLength = 0
		Me.txtFiltro.Name = "txtFiltro"
		Me.txtFiltro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFiltro.Size = New System.Drawing.Size(211, 21)
		Me.txtFiltro.TabIndex = 7
		Me.cmbCampos.BackColor = System.Drawing.SystemColors.Window
		Me.cmbCampos.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbCampos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbCampos.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbCampos.Location = New System.Drawing.Point(261, 12)
		Me.cmbCampos.Name = "cmbCampos"
		Me.cmbCampos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbCampos.Size = New System.Drawing.Size(211, 21)
		Me.cmbCampos.TabIndex = 6
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(937, 8)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 5
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImprimir.Location = New System.Drawing.Point(864, 8)
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
		Me.cmdImprimir.TabIndex = 4
		Me.cmdImprimir.Text = "Im&primir"
		Me.cmdImprimir.UseVisualStyleBackColor = False
		Me.cmdLocalizar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLocalizar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLocalizar.Location = New System.Drawing.Point(791, 8)
		Me.cmdLocalizar.Name = "cmdLocalizar"
		Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLocalizar.Size = New System.Drawing.Size(73, 25)
		Me.cmdLocalizar.TabIndex = 3
		Me.cmdLocalizar.Text = "&Localizar"
		Me.cmdLocalizar.UseVisualStyleBackColor = False
		Me.lsbComentarios.BackColor = System.Drawing.SystemColors.Window
		Me.lsbComentarios.Cursor = System.Windows.Forms.Cursors.Default
		Me.lsbComentarios.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lsbComentarios.Location = New System.Drawing.Point(6, 10)
		Me.lsbComentarios.Name = "lsbComentarios"
		Me.lsbComentarios.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lsbComentarios.Size = New System.Drawing.Size(250, 524)
		Me.lsbComentarios.TabIndex = 0
		Me.lsbTabelas.BackColor = System.Drawing.SystemColors.Window
		Me.lsbTabelas.Cursor = System.Windows.Forms.Cursors.Default
		Me.lsbTabelas.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lsbTabelas.Location = New System.Drawing.Point(6, 9)
		Me.lsbTabelas.Name = "lsbTabelas"
		Me.lsbTabelas.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lsbTabelas.Size = New System.Drawing.Size(250, 524)
		Me.lsbTabelas.TabIndex = 1
		lvwDados.BackColor = System.Drawing.SystemColors.Window
		lvwDados.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		lvwDados.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, System.Byte.Parse("0"))
		lvwDados.ForeColor = System.Drawing.SystemColors.WindowText
		lvwDados.FullRowSelect = True
		lvwDados.GridLines = True
		lvwDados.HideSelection = False
		lvwDados.Location = New System.Drawing.Point(261, 81)
		lvwDados.Name = "lvwDados"
		lvwDados.Size = New System.Drawing.Size(754, 454)
		lvwDados.TabIndex = 8
		lvwDados.UseCompatibleStateImageBehavior = False
		lvwDados.View = System.Windows.Forms.View.Details
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(1018, 542)
		Me.ControlBox = False
		Me.Controls.Add(lvwDados)
		Me.Controls.Add(txtFiltro)
		Me.Controls.Add(cmbCampos)
		Me.Controls.Add(cmdFechar)
		Me.Controls.Add(cmdImprimir)
		Me.Controls.Add(cmdLocalizar)
		Me.Controls.Add(lsbComentarios)
		Me.Controls.Add(lsbTabelas)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, System.Byte.Parse("0"))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(1034, 581)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(1034, 581)
		Me.Name = "frmVisAuditoriaTabelas"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Visualização de auditoria de tabelas"
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
    Public WithEvents lvwDados As System.Windows.Forms.ListView
#End Region
End Class
