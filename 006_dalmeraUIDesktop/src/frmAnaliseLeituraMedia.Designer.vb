<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAnaliseLeituraMedia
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
	Public WithEvents chkComMedia As System.Windows.Forms.CheckBox
	Public WithEvents _ListView1_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents ListView1 As System.Windows.Forms.ListView
	Public WithEvents cmdExporta As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents cmdProcessar As System.Windows.Forms.Button
	Public WithEvents txtArquivo As System.Windows.Forms.TextBox
	Public WithEvents cmdArquivo As System.Windows.Forms.Button
	Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents fmeAux As System.Windows.Forms.GroupBox
	Public dialArqOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents mshDados As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents lblLog As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnaliseLeituraMedia))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkComMedia = New System.Windows.Forms.CheckBox
		Me.ListView1 = New System.Windows.Forms.ListView
		Me._ListView1_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
		Me.cmdExporta = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdImprimir = New System.Windows.Forms.Button
		Me.cmdProcessar = New System.Windows.Forms.Button
		Me.txtArquivo = New System.Windows.Forms.TextBox
		Me.cmdArquivo = New System.Windows.Forms.Button
		Me.fmeAux = New System.Windows.Forms.GroupBox
		Me.dtpMesAno = New System.Windows.Forms.DateTimePicker
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.mshDados = New AxMSFlexGridLib.AxMSFlexGrid
		Me.lblLog = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblPerc = New System.Windows.Forms.Label
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.fmeAux.SuspendLayout()
		CType(Me.mshDados, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.chkComMedia.BackColor = System.Drawing.SystemColors.Control
		Me.chkComMedia.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkComMedia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkComMedia.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkComMedia.Location = New System.Drawing.Point(461, 16)
		Me.chkComMedia.Name = "chkComMedia"
		Me.chkComMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkComMedia.Size = New System.Drawing.Size(400, 20)
		Me.chkComMedia.TabIndex = 15
		Me.chkComMedia.Text = "Considerar somente as  U.C. que tiveram ao menos uma média"
		Me.chkComMedia.UseVisualStyleBackColor = False
		Me.ListView1.BackColor = System.Drawing.SystemColors.Window
		Me.ListView1.CheckBoxes = True
		Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._ListView1_ColumnHeader_1})
		Me.ListView1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ListView1.FullRowSelect = True
		Me.ListView1.GridLines = True
		Me.ListView1.HideSelection = False
		Me.ListView1.LabelEdit = True
		Me.ListView1.Location = New System.Drawing.Point(40, 412)
		Me.ListView1.Name = "ListView1"
		Me.ListView1.Size = New System.Drawing.Size(180, 36)
		Me.ListView1.TabIndex = 14
		Me.ListView1.UseCompatibleStateImageBehavior = False
		Me.ListView1.View = System.Windows.Forms.View.Details
		Me._ListView1_ColumnHeader_1.Width = 170
		Me.cmdExporta.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExporta.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExporta.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExporta.Location = New System.Drawing.Point(150, 9)
		Me.cmdExporta.Name = "cmdExporta"
		Me.cmdExporta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExporta.Size = New System.Drawing.Size(80, 25)
		Me.cmdExporta.TabIndex = 8
		Me.cmdExporta.Text = "&Exporta CSV"
		Me.cmdExporta.UseVisualStyleBackColor = False
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(230, 9)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 7
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImprimir.Enabled = False
		Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImprimir.Location = New System.Drawing.Point(77, 9)
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
		Me.cmdImprimir.TabIndex = 6
		Me.cmdImprimir.Text = "Im&primir"
		Me.cmdImprimir.UseVisualStyleBackColor = False
		Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProcessar.Location = New System.Drawing.Point(4, 9)
		Me.cmdProcessar.Name = "cmdProcessar"
		Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProcessar.Size = New System.Drawing.Size(73, 25)
		Me.cmdProcessar.TabIndex = 5
		Me.cmdProcessar.Text = "P&rocessar"
		Me.cmdProcessar.UseVisualStyleBackColor = False
		Me.txtArquivo.AcceptsReturn = True
		Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
		Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArquivo.Location = New System.Drawing.Point(31, 67)
		Me.txtArquivo.MaxLength = 0
		Me.txtArquivo.Name = "txtArquivo"
		Me.txtArquivo.ReadOnly = True
		Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtArquivo.Size = New System.Drawing.Size(940, 21)
		Me.txtArquivo.TabIndex = 4
		Me.txtArquivo.TabStop = False
		Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
		Me.cmdArquivo.Location = New System.Drawing.Point(2, 65)
		Me.cmdArquivo.Name = "cmdArquivo"
		Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
		Me.cmdArquivo.TabIndex = 3
		Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdArquivo.UseVisualStyleBackColor = False
		Me.fmeAux.BackColor = System.Drawing.SystemColors.Control
		Me.fmeAux.Controls.Add(dtpMesAno)
		Me.fmeAux.Controls.Add(_lblAux_0)
		Me.fmeAux.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.Location = New System.Drawing.Point(323, 0)
		Me.fmeAux.Name = "fmeAux"
		Me.fmeAux.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeAux.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeAux.Size = New System.Drawing.Size(114, 48)
		Me.fmeAux.TabIndex = 0
		Me.fmeAux.TabStop = False
		Me.fmeAux.Text = "Período"
		Me.dtpMesAno.CustomFormat = "MM/yyyy"
		Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpMesAno.Location = New System.Drawing.Point(42, 15)
		Me.dtpMesAno.Name = "dtpMesAno"
		Me.dtpMesAno.Size = New System.Drawing.Size(64, 21)
		Me.dtpMesAno.TabIndex = 1
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(_lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(13, 19)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(24, 13)
		Me._lblAux_0.TabIndex = 2
		Me._lblAux_0.Text = "De:"
		Me.ProgressBar.Location = New System.Drawing.Point(4, 370)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(929, 17)
		Me.ProgressBar.TabIndex = 9
		Me.mshDados.Location = New System.Drawing.Point(2, 95)
		Me.mshDados.Name = "mshDados"
		Me.mshDados.OcxState = CType(resources.GetObject("mshDados.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mshDados.Size = New System.Drawing.Size(969, 227)
		Me.mshDados.TabIndex = 12
		Me.lblLog.BackColor = System.Drawing.SystemColors.Control
		Me.lblLog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblLog.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLog.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLog.Location = New System.Drawing.Point(2, 325)
		Me.lblLog.Name = "lblLog"
		Me.lblLog.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLog.Size = New System.Drawing.Size(969, 23)
		Me.lblLog.TabIndex = 13
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(4, 354)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(967, 17)
		Me.lblInfo.TabIndex = 11
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(930, 370)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(41, 17)
		Me.lblPerc.TabIndex = 10
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(975, 391)
		Me.ControlBox = False
		Me.Controls.Add(chkComMedia)
		Me.Controls.Add(ListView1)
		Me.Controls.Add(cmdExporta)
		Me.Controls.Add(cmdFechar)
		Me.Controls.Add(cmdImprimir)
		Me.Controls.Add(cmdProcessar)
		Me.Controls.Add(txtArquivo)
		Me.Controls.Add(cmdArquivo)
		Me.Controls.Add(fmeAux)
		Me.Controls.Add(ProgressBar)
		Me.Controls.Add(mshDados)
		Me.Controls.Add(lblLog)
		Me.Controls.Add(lblInfo)
		Me.Controls.Add(lblPerc)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(991, 430)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(991, 430)
		Me.Name = "frmAnaliseLeituraMedia"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Análise das leituras e médias grupo B"
		Me.fmeAux.ResumeLayout(False)
		Me.fmeAux.PerformLayout()
		CType(Me.mshDados, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
