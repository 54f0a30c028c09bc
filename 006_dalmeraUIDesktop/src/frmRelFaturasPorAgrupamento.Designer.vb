<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelFaturasPorAgrupamento
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents txtMesAno As System.Windows.Forms.TextBox
	Public WithEvents lsvAgrupa As System.Windows.Forms.ListView
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblMesAno As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRelFaturasPorAgrupamento))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdFechar = New System.Windows.Forms.Button()
		Me.cmdImprimir = New System.Windows.Forms.Button()
		Me.txtMesAno = New System.Windows.Forms.TextBox()
		Me.lsvAgrupa = New System.Windows.Forms.ListView()
		Me.ProgressBar = New System.Windows.Forms.ProgressBar()
		Me.lblInfo = New System.Windows.Forms.Label()
		Me.lblPerc = New System.Windows.Forms.Label()
		Me.lblMesAno = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Text = "Listagem das faturas por agrupamento"
		Me.ClientSize = New System.Drawing.Size(395, 389)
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
		Me.Name = "frmRelFaturasPorAgrupamento"
		Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
		Me.cmdFechar.Location = New System.Drawing.Point(317, 1)
		Me.cmdFechar.TabIndex = 4
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.CausesValidation = True
		Me.cmdFechar.Enabled = True
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.TabStop = True
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdImprimir.Text = "Im&primir"
		Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
		Me.cmdImprimir.Location = New System.Drawing.Point(244, 1)
		Me.cmdImprimir.TabIndex = 3
		Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImprimir.CausesValidation = True
		Me.cmdImprimir.Enabled = True
		Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImprimir.TabStop = True
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.txtMesAno.AutoSize = False
		Me.txtMesAno.Size = New System.Drawing.Size(61, 22)
		Me.txtMesAno.Location = New System.Drawing.Point(52, 19)
		Me.txtMesAno.MaxLength = 7
		Me.txtMesAno.TabIndex = 1
		Me.txtMesAno.AcceptsReturn = True
		Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
		Me.txtMesAno.CausesValidation = True
		Me.txtMesAno.Enabled = True
		Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMesAno.HideSelection = True
		Me.txtMesAno.ReadOnly = False
		Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMesAno.MultiLine = False
		Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMesAno.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtMesAno.TabStop = True
		Me.txtMesAno.Visible = True
		Me.txtMesAno.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtMesAno.Name = "txtMesAno"
		Me.lsvAgrupa.Size = New System.Drawing.Size(386, 287)
		Me.lsvAgrupa.Location = New System.Drawing.Point(3, 60)
		Me.lsvAgrupa.TabIndex = 2
		Me.lsvAgrupa.TabStop = False
		Me.lsvAgrupa.View = System.Windows.Forms.View.Details
		Me.lsvAgrupa.LabelEdit = False
		Me.lsvAgrupa.MultiSelect = True
		Me.lsvAgrupa.LabelWrap = False
		Me.lsvAgrupa.HideSelection = False
		Me.lsvAgrupa.CheckBoxes = True
		Me.lsvAgrupa.FullRowSelect = True
		Me.lsvAgrupa.GridLines = True
		Me.lsvAgrupa.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lsvAgrupa.BackColor = System.Drawing.SystemColors.Window
		Me.lsvAgrupa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lsvAgrupa.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lsvAgrupa.Name = "lsvAgrupa"
		Me.ProgressBar.Size = New System.Drawing.Size(344, 17)
		Me.ProgressBar.Location = New System.Drawing.Point(3, 368)
		Me.ProgressBar.TabIndex = 6
		Me.ProgressBar.Name = "ProgressBar"
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Size = New System.Drawing.Size(386, 17)
		Me.lblInfo.Location = New System.Drawing.Point(3, 352)
		Me.lblInfo.TabIndex = 5
		Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.Enabled = True
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.UseMnemonic = True
		Me.lblInfo.Visible = True
		Me.lblInfo.AutoSize = False
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Name = "lblInfo"
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, CType(System.Drawing.FontStyle.Bold, System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.Location = New System.Drawing.Point(346, 368)
		Me.lblPerc.TabIndex = 7
		Me.lblPerc.Enabled = True
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.UseMnemonic = True
		Me.lblPerc.Visible = True
		Me.lblPerc.AutoSize = False
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Name = "lblPerc"
		Me.lblMesAno.Text = "Mês/Ano:"
		Me.lblMesAno.Size = New System.Drawing.Size(46, 13)
		Me.lblMesAno.Location = New System.Drawing.Point(3, 23)
		Me.lblMesAno.TabIndex = 0
		Me.lblMesAno.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
		Me.lblMesAno.Enabled = True
		Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMesAno.UseMnemonic = True
		Me.lblMesAno.Visible = True
		Me.lblMesAno.AutoSize = True
		Me.lblMesAno.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblMesAno.Name = "lblMesAno"
		Me.Controls.Add(cmdFechar)
		Me.Controls.Add(cmdImprimir)
		Me.Controls.Add(txtMesAno)
		Me.Controls.Add(lsvAgrupa)
		Me.Controls.Add(ProgressBar)
		Me.Controls.Add(lblInfo)
		Me.Controls.Add(lblPerc)
		Me.Controls.Add(lblMesAno)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
