<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmRelLeitGrupoA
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
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents txtContaFim As System.Windows.Forms.TextBox
	Public WithEvents txtLivroFim As System.Windows.Forms.TextBox
	Public WithEvents txtZonaFim As System.Windows.Forms.TextBox
	Public WithEvents txtContaIni As System.Windows.Forms.TextBox
	Public WithEvents txtLivroIni As System.Windows.Forms.TextBox
	Public WithEvents txtZonaIni As System.Windows.Forms.TextBox
	Public WithEvents lblZLCFim As System.Windows.Forms.Label
	Public WithEvents lblZLCInicial As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRelLeitGrupoA))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.txtContaFim = New System.Windows.Forms.TextBox()
        Me.txtLivroFim = New System.Windows.Forms.TextBox()
        Me.txtZonaFim = New System.Windows.Forms.TextBox()
        Me.txtContaIni = New System.Windows.Forms.TextBox()
        Me.txtLivroIni = New System.Windows.Forms.TextBox()
        Me.txtZonaIni = New System.Windows.Forms.TextBox()
        Me.lblZLCFim = New System.Windows.Forms.Label()
        Me.lblZLCInicial = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'frmRelLeitGrupoA
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Text = "Relatório de Leituras do Grupo A"
        Me.ClientSize = New System.Drawing.Size(425, 72)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.ControlBox = False
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.MinimizeBox = False
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmRelLeitGrupoA"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.Location = New System.Drawing.Point(348, 9)
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.TabIndex = 9
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.CausesValidation = True
        Me.cmdFechar.Enabled = True
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.TabStop = True
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
        Me.cmdImprimir.Location = New System.Drawing.Point(275, 9)
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.TabIndex = 8
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.CausesValidation = True
        Me.cmdImprimir.Enabled = True
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.TabStop = True
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.txtContaFim.AutoSize = False
        Me.txtContaFim.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtContaFim.Size = New System.Drawing.Size(61, 21)
        Me.txtContaFim.Location = New System.Drawing.Point(210, 40)
        Me.txtContaFim.MaxLength = 6
        Me.txtContaFim.TabIndex = 5
        Me.txtContaFim.AcceptsReturn = True
        Me.txtContaFim.BackColor = System.Drawing.SystemColors.Window
        Me.txtContaFim.CausesValidation = True
        Me.txtContaFim.Enabled = True
        Me.txtContaFim.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContaFim.HideSelection = True
        Me.txtContaFim.ReadOnly = False
        Me.txtContaFim.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContaFim.Multiline = False
        Me.txtContaFim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtContaFim.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtContaFim.TabStop = True
        Me.txtContaFim.Visible = True
        Me.txtContaFim.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtContaFim.Name = "txtContaFim"
        Me.txtLivroFim.AutoSize = False
        Me.txtLivroFim.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLivroFim.Size = New System.Drawing.Size(36, 21)
        Me.txtLivroFim.Location = New System.Drawing.Point(170, 40)
        Me.txtLivroFim.MaxLength = 2
        Me.txtLivroFim.TabIndex = 4
        Me.txtLivroFim.AcceptsReturn = True
        Me.txtLivroFim.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivroFim.CausesValidation = True
        Me.txtLivroFim.Enabled = True
        Me.txtLivroFim.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivroFim.HideSelection = True
        Me.txtLivroFim.ReadOnly = False
        Me.txtLivroFim.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivroFim.Multiline = False
        Me.txtLivroFim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivroFim.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtLivroFim.TabStop = True
        Me.txtLivroFim.Visible = True
        Me.txtLivroFim.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtLivroFim.Name = "txtLivroFim"
        Me.txtZonaFim.AutoSize = False
        Me.txtZonaFim.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtZonaFim.Size = New System.Drawing.Size(36, 21)
        Me.txtZonaFim.Location = New System.Drawing.Point(130, 40)
        Me.txtZonaFim.MaxLength = 3
        Me.txtZonaFim.TabIndex = 3
        Me.txtZonaFim.AcceptsReturn = True
        Me.txtZonaFim.BackColor = System.Drawing.SystemColors.Window
        Me.txtZonaFim.CausesValidation = True
        Me.txtZonaFim.Enabled = True
        Me.txtZonaFim.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZonaFim.HideSelection = True
        Me.txtZonaFim.ReadOnly = False
        Me.txtZonaFim.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZonaFim.Multiline = False
        Me.txtZonaFim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZonaFim.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtZonaFim.TabStop = True
        Me.txtZonaFim.Visible = True
        Me.txtZonaFim.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtZonaFim.Name = "txtZonaFim"
        Me.txtContaIni.AutoSize = False
        Me.txtContaIni.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtContaIni.Size = New System.Drawing.Size(61, 21)
        Me.txtContaIni.Location = New System.Drawing.Point(210, 10)
        Me.txtContaIni.MaxLength = 6
        Me.txtContaIni.TabIndex = 2
        Me.txtContaIni.AcceptsReturn = True
        Me.txtContaIni.BackColor = System.Drawing.SystemColors.Window
        Me.txtContaIni.CausesValidation = True
        Me.txtContaIni.Enabled = True
        Me.txtContaIni.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContaIni.HideSelection = True
        Me.txtContaIni.ReadOnly = False
        Me.txtContaIni.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContaIni.Multiline = False
        Me.txtContaIni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtContaIni.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtContaIni.TabStop = True
        Me.txtContaIni.Visible = True
        Me.txtContaIni.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtContaIni.Name = "txtContaIni"
        Me.txtLivroIni.AutoSize = False
        Me.txtLivroIni.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLivroIni.Size = New System.Drawing.Size(36, 21)
        Me.txtLivroIni.Location = New System.Drawing.Point(170, 10)
        Me.txtLivroIni.MaxLength = 2
        Me.txtLivroIni.TabIndex = 1
        Me.txtLivroIni.AcceptsReturn = True
        Me.txtLivroIni.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivroIni.CausesValidation = True
        Me.txtLivroIni.Enabled = True
        Me.txtLivroIni.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivroIni.HideSelection = True
        Me.txtLivroIni.ReadOnly = False
        Me.txtLivroIni.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivroIni.Multiline = False
        Me.txtLivroIni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivroIni.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtLivroIni.TabStop = True
        Me.txtLivroIni.Visible = True
        Me.txtLivroIni.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtLivroIni.Name = "txtLivroIni"
        Me.txtZonaIni.AutoSize = False
        Me.txtZonaIni.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtZonaIni.Size = New System.Drawing.Size(36, 21)
        Me.txtZonaIni.Location = New System.Drawing.Point(130, 10)
        Me.txtZonaIni.MaxLength = 3
        Me.txtZonaIni.TabIndex = 0
        Me.txtZonaIni.AcceptsReturn = True
        Me.txtZonaIni.BackColor = System.Drawing.SystemColors.Window
        Me.txtZonaIni.CausesValidation = True
        Me.txtZonaIni.Enabled = True
        Me.txtZonaIni.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZonaIni.HideSelection = True
        Me.txtZonaIni.ReadOnly = False
        Me.txtZonaIni.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZonaIni.Multiline = False
        Me.txtZonaIni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZonaIni.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtZonaIni.TabStop = True
        Me.txtZonaIni.Visible = True
        Me.txtZonaIni.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtZonaIni.Name = "txtZonaIni"
        Me.lblZLCFim.Text = "Zona/Livro/Conta Final:"
        Me.lblZLCFim.Size = New System.Drawing.Size(113, 13)
        Me.lblZLCFim.Location = New System.Drawing.Point(10, 40)
        Me.lblZLCFim.TabIndex = 7
        Me.lblZLCFim.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblZLCFim.BackColor = System.Drawing.SystemColors.Control
        Me.lblZLCFim.Enabled = True
        Me.lblZLCFim.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZLCFim.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblZLCFim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZLCFim.UseMnemonic = True
        Me.lblZLCFim.Visible = True
        Me.lblZLCFim.AutoSize = True
        Me.lblZLCFim.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblZLCFim.Name = "lblZLCFim"
        Me.lblZLCInicial.Text = "Zona/Livro/Conta Inicial:"
        Me.lblZLCInicial.Size = New System.Drawing.Size(118, 13)
        Me.lblZLCInicial.Location = New System.Drawing.Point(10, 10)
        Me.lblZLCInicial.TabIndex = 6
        Me.lblZLCInicial.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblZLCInicial.BackColor = System.Drawing.SystemColors.Control
        Me.lblZLCInicial.Enabled = True
        Me.lblZLCInicial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZLCInicial.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblZLCInicial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZLCInicial.UseMnemonic = True
        Me.lblZLCInicial.Visible = True
        Me.lblZLCInicial.AutoSize = True
        Me.lblZLCInicial.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblZLCInicial.Name = "lblZLCInicial"
        Me.Controls.Add(cmdFechar)
        Me.Controls.Add(cmdImprimir)
        Me.Controls.Add(txtContaFim)
        Me.Controls.Add(txtLivroFim)
        Me.Controls.Add(txtZonaFim)
        Me.Controls.Add(txtContaIni)
        Me.Controls.Add(txtLivroIni)
        Me.Controls.Add(txtZonaIni)
        Me.Controls.Add(lblZLCFim)
        Me.Controls.Add(lblZLCInicial)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region 
End Class
