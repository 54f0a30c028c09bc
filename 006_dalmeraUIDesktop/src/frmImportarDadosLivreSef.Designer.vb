<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmImportarDadosLivreSef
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
	Public WithEvents txtArquivo As System.Windows.Forms.TextBox
	Public WithEvents cmdImporta As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdArquivo As System.Windows.Forms.Button
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents dtpPeriodo As System.Windows.Forms.DateTimePicker
	Public dialArqOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
	Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportarDadosLivreSef))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtArquivo = New System.Windows.Forms.TextBox
		Me.cmdImporta = New System.Windows.Forms.Button
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdArquivo = New System.Windows.Forms.Button
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.dtpPeriodo = New System.Windows.Forms.DateTimePicker
		Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblPerc = New System.Windows.Forms.Label
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.fbdSEFimportar = New System.Windows.Forms.FolderBrowserDialog
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.txtArquivo.AcceptsReturn = True
		Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
		Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtArquivo.Location = New System.Drawing.Point(76, 37)
		Me.txtArquivo.MaxLength = 0
		Me.txtArquivo.Name = "txtArquivo"
		Me.txtArquivo.ReadOnly = True
		Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtArquivo.Size = New System.Drawing.Size(352, 21)
		Me.txtArquivo.TabIndex = 4
		Me.txtArquivo.TabStop = False
		Me.cmdImporta.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImporta.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImporta.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImporta.Image = CType(resources.GetObject("cmdImporta.Image"), System.Drawing.Image)
		Me.cmdImporta.Location = New System.Drawing.Point(429, 6)
		Me.cmdImporta.Name = "cmdImporta"
		Me.cmdImporta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImporta.Size = New System.Drawing.Size(73, 57)
		Me.cmdImporta.TabIndex = 5
		Me.cmdImporta.Text = "&Importa Txt"
		Me.cmdImporta.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdImporta.UseVisualStyleBackColor = False
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
		Me.cmdFechar.Location = New System.Drawing.Point(502, 6)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
		Me.cmdFechar.TabIndex = 6
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
		Me.cmdArquivo.Location = New System.Drawing.Point(48, 37)
		Me.cmdArquivo.Name = "cmdArquivo"
		Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
		Me.cmdArquivo.TabIndex = 3
		Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdArquivo.UseVisualStyleBackColor = False
		Me.ProgressBar.Location = New System.Drawing.Point(4, 82)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(527, 17)
		Me.ProgressBar.TabIndex = 8
		Me.dtpPeriodo.Location = New System.Drawing.Point(48, 6)
		Me.dtpPeriodo.Name = "dtpPeriodo"
		Me.dtpPeriodo.Size = New System.Drawing.Size(241, 21)
		Me.dtpPeriodo.TabIndex = 1
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(4, 43)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(48, 13)
		Me._lblAux_1.TabIndex = 2
		Me._lblAux_1.Text = "Arquivo:"
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(4, 10)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(47, 13)
		Me._lblAux_0.TabIndex = 0
		Me._lblAux_0.Text = "Período:"
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(4, 66)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(569, 17)
		Me.lblInfo.TabIndex = 7
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(530, 82)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 9
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(579, 102)
		Me.ControlBox = False
		Me.Controls.Add(Me.txtArquivo)
		Me.Controls.Add(Me.cmdImporta)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdArquivo)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.dtpPeriodo)
		Me.Controls.Add(Me._lblAux_1)
		Me.Controls.Add(Me._lblAux_0)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.lblPerc)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmImportarDadosLivreSef"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Importa Dados Livre - Portaria SEF nº 342/12, Art. 6º, inciso II"
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents fbdSEFimportar As System.Windows.Forms.FolderBrowserDialog
#End Region 
End Class
