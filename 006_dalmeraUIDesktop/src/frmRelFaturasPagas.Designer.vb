<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRelFaturasPagas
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
	Public WithEvents cbxBanco As System.Windows.Forms.ComboBox
	Public WithEvents cmdGerar As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public dialArqOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents lblDataInicio As System.Windows.Forms.Label
	Public WithEvents lblBanco As System.Windows.Forms.Label
	Public WithEvents lblUCDados As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cbxBanco = New System.Windows.Forms.ComboBox()
        Me.cmdGerar = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog()
        Me.lblDataInicio = New System.Windows.Forms.Label()
        Me.lblBanco = New System.Windows.Forms.Label()
        Me.lblUCDados = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fbdBanco = New System.Windows.Forms.FolderBrowserDialog()
        Me.lblDataFim = New System.Windows.Forms.Label()
        Me.dtpDataInicio = New System.Windows.Forms.DateTimePicker()
        Me.dtpDataFim = New System.Windows.Forms.DateTimePicker()
        Me.cbxFaturas = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.lblUCDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbxBanco
        '
        Me.cbxBanco.BackColor = System.Drawing.SystemColors.Window
        Me.cbxBanco.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbxBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxBanco.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbxBanco.Location = New System.Drawing.Point(62, 45)
        Me.cbxBanco.Name = "cbxBanco"
        Me.cbxBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbxBanco.Size = New System.Drawing.Size(324, 21)
        Me.cbxBanco.TabIndex = 2
        '
        'cmdGerar
        '
        Me.cmdGerar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGerar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGerar.Enabled = False
        Me.cmdGerar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGerar.Location = New System.Drawing.Point(248, 120)
        Me.cmdGerar.Name = "cmdGerar"
        Me.cmdGerar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGerar.Size = New System.Drawing.Size(71, 25)
        Me.cmdGerar.TabIndex = 12
        Me.cmdGerar.Text = "&Gerar"
        Me.cmdGerar.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(327, 120)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(71, 25)
        Me.cmdFechar.TabIndex = 13
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'lblDataInicio
        '
        Me.lblDataInicio.AutoSize = True
        Me.lblDataInicio.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataInicio.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataInicio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataInicio.Location = New System.Drawing.Point(16, 11)
        Me.lblDataInicio.Name = "lblDataInicio"
        Me.lblDataInicio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataInicio.Size = New System.Drawing.Size(62, 13)
        Me.lblDataInicio.TabIndex = 0
        Me.lblDataInicio.Text = "Data Inicio:"
        '
        'lblBanco
        '
        Me.lblBanco.AutoSize = True
        Me.lblBanco.BackColor = System.Drawing.SystemColors.Control
        Me.lblBanco.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBanco.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBanco.Location = New System.Drawing.Point(16, 48)
        Me.lblBanco.Name = "lblBanco"
        Me.lblBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBanco.Size = New System.Drawing.Size(40, 13)
        Me.lblBanco.TabIndex = 1
        Me.lblBanco.Text = "Banco:"
        '
        'lblDataFim
        '
        Me.lblDataFim.AutoSize = True
        Me.lblDataFim.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataFim.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataFim.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataFim.Location = New System.Drawing.Point(199, 11)
        Me.lblDataFim.Name = "lblDataFim"
        Me.lblDataFim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataFim.Size = New System.Drawing.Size(53, 13)
        Me.lblDataFim.TabIndex = 14
        Me.lblDataFim.Text = "Data Fim:"
        '
        'dtpDataInicio
        '
        Me.dtpDataInicio.CustomFormat = "dd/MM/yyyy"
        Me.dtpDataInicio.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDataInicio.Location = New System.Drawing.Point(84, 8)
        Me.dtpDataInicio.Name = "dtpDataInicio"
        Me.dtpDataInicio.Size = New System.Drawing.Size(109, 21)
        Me.dtpDataInicio.TabIndex = 15
        '
        'dtpDataFim
        '
        Me.dtpDataFim.CustomFormat = "dd/MM/yyyy"
        Me.dtpDataFim.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDataFim.Location = New System.Drawing.Point(258, 8)
        Me.dtpDataFim.Name = "dtpDataFim"
        Me.dtpDataFim.Size = New System.Drawing.Size(109, 21)
        Me.dtpDataFim.TabIndex = 16
        '
        'cbxFaturas
        '
        Me.cbxFaturas.BackColor = System.Drawing.SystemColors.Window
        Me.cbxFaturas.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbxFaturas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxFaturas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbxFaturas.Location = New System.Drawing.Point(62, 84)
        Me.cbxFaturas.Name = "cbxFaturas"
        Me.cbxFaturas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbxFaturas.Size = New System.Drawing.Size(324, 21)
        Me.cbxFaturas.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(10, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Faturas:"
        '
        'frmRelFaturasPagas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdFechar
        Me.ClientSize = New System.Drawing.Size(406, 162)
        Me.ControlBox = False
        Me.Controls.Add(Me.cbxFaturas)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpDataFim)
        Me.Controls.Add(Me.dtpDataInicio)
        Me.Controls.Add(Me.lblDataFim)
        Me.Controls.Add(Me.cbxBanco)
        Me.Controls.Add(Me.cmdGerar)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.lblDataInicio)
        Me.Controls.Add(Me.lblBanco)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(121, 99)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(422, 201)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(422, 201)
        Me.Name = "frmRelFaturasPagas"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório de Faturas Pagas"
        CType(Me.lblUCDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents fbdBanco As System.Windows.Forms.FolderBrowserDialog
	Public WithEvents lblDataFim As System.Windows.Forms.Label
	Friend WithEvents dtpDataInicio As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtpDataFim As System.Windows.Forms.DateTimePicker
	Public WithEvents cbxFaturas As System.Windows.Forms.ComboBox
	Public WithEvents Label1 As System.Windows.Forms.Label
#End Region
End Class
