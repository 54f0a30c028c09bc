<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDir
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
	Public WithEvents cmdCancelar As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents drlbUnidades As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
	Public WithEvents dirlbLista As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDir))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancelar = New System.Windows.Forms.Button()
		Me.cmdOk = New System.Windows.Forms.Button()
		Me.drlbUnidades = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox()
		Me.dirlbLista = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'cmdCancelar
		'
		Me.cmdCancelar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancelar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancelar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancelar.Location = New System.Drawing.Point(136, 232)
		Me.cmdCancelar.Name = "cmdCancelar"
		Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancelar.Size = New System.Drawing.Size(73, 25)
		Me.cmdCancelar.TabIndex = 4
		Me.cmdCancelar.Text = "Cancelar"
		Me.cmdCancelar.UseVisualStyleBackColor = False
		'
		'cmdOk
		'
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(64, 232)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(73, 25)
		Me.cmdOk.TabIndex = 3
		Me.cmdOk.Text = "OK"
		Me.cmdOk.UseVisualStyleBackColor = False
		'
		'drlbUnidades
		'
		Me.drlbUnidades.BackColor = System.Drawing.SystemColors.Window
		Me.drlbUnidades.Cursor = System.Windows.Forms.Cursors.Default
		Me.drlbUnidades.ForeColor = System.Drawing.SystemColors.WindowText
		Me.drlbUnidades.FormattingEnabled = True
		Me.drlbUnidades.Location = New System.Drawing.Point(8, 24)
		Me.drlbUnidades.Name = "drlbUnidades"
		Me.drlbUnidades.Size = New System.Drawing.Size(201, 22)
		Me.drlbUnidades.TabIndex = 0
		'
		'dirlbLista
		'
		Me.dirlbLista.BackColor = System.Drawing.SystemColors.Window
		Me.dirlbLista.Cursor = System.Windows.Forms.Cursors.Default
		Me.dirlbLista.ForeColor = System.Drawing.SystemColors.WindowText
		Me.dirlbLista.FormattingEnabled = True
		Me.dirlbLista.IntegralHeight = False
		Me.dirlbLista.Location = New System.Drawing.Point(8, 72)
		Me.dirlbLista.Name = "dirlbLista"
		Me.dirlbLista.Size = New System.Drawing.Size(201, 156)
		Me.dirlbLista.TabIndex = 2
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 56)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(79, 13)
		Me.Label2.TabIndex = 5
		Me.Label2.Text = "Pasta a salvar:"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(93, 13)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Unidade de Disco:"
		'
		'frmDir
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancelar
		Me.ClientSize = New System.Drawing.Size(217, 265)
		Me.Controls.Add(Me.cmdCancelar)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.drlbUnidades)
		Me.Controls.Add(Me.dirlbLista)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(505, 231)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(233, 304)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(233, 304)
		Me.Name = "frmDir"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Abrir"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
