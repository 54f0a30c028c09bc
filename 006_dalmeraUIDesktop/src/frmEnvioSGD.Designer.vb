<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnvioSGD
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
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
	Public WithEvents cmdGerarConsumo As System.Windows.Forms.Button
	Public WithEvents txtArqConsum As System.Windows.Forms.TextBox
	Public WithEvents cmdProcuraConsumo As System.Windows.Forms.Button
	Public WithEvents lblArquivoConsumo As System.Windows.Forms.Label
	Public WithEvents FrameConsumo As System.Windows.Forms.GroupBox
	Public WithEvents cmdGerarCliente As System.Windows.Forms.Button
	Public WithEvents txtArqCliente As System.Windows.Forms.TextBox
	Public WithEvents cmdProcuraCliente As System.Windows.Forms.Button
	Public WithEvents lblArquivoCliente As System.Windows.Forms.Label
	Public WithEvents FrameConsumidores As System.Windows.Forms.GroupBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public dialArqOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents txtMesAno As System.Windows.Forms.MaskedTextBox
	Public WithEvents lblMesAno As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FrameConsumo = New System.Windows.Forms.GroupBox()
        Me.cmdGerarConsumo = New System.Windows.Forms.Button()
        Me.txtArqConsum = New System.Windows.Forms.TextBox()
        Me.cmdProcuraConsumo = New System.Windows.Forms.Button()
        Me.lblArquivoConsumo = New System.Windows.Forms.Label()
        Me.FrameConsumidores = New System.Windows.Forms.GroupBox()
        Me.cmdGerarCliente = New System.Windows.Forms.Button()
        Me.txtArqCliente = New System.Windows.Forms.TextBox()
        Me.cmdProcuraCliente = New System.Windows.Forms.Button()
        Me.lblArquivoCliente = New System.Windows.Forms.Label()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.txtMesAno = New System.Windows.Forms.MaskedTextBox()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.fbdSgd = New System.Windows.Forms.FolderBrowserDialog()
        Me.FrameConsumo.SuspendLayout()
        Me.FrameConsumidores.SuspendLayout()
        Me.SuspendLayout()
        '
        'FrameConsumo
        '
        Me.FrameConsumo.BackColor = System.Drawing.SystemColors.Control
        Me.FrameConsumo.Controls.Add(Me.cmdGerarConsumo)
        Me.FrameConsumo.Controls.Add(Me.txtArqConsum)
        Me.FrameConsumo.Controls.Add(Me.cmdProcuraConsumo)
        Me.FrameConsumo.Controls.Add(Me.lblArquivoConsumo)
        Me.FrameConsumo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameConsumo.Location = New System.Drawing.Point(9, 110)
        Me.FrameConsumo.Name = "FrameConsumo"
        Me.FrameConsumo.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameConsumo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameConsumo.Size = New System.Drawing.Size(513, 62)
        Me.FrameConsumo.TabIndex = 5
        Me.FrameConsumo.TabStop = False
        Me.FrameConsumo.Text = "Consumo das Unidades Consumidoras"
        '
        'cmdGerarConsumo
        '
        Me.cmdGerarConsumo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGerarConsumo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGerarConsumo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGerarConsumo.Location = New System.Drawing.Point(424, 24)
        Me.cmdGerarConsumo.Name = "cmdGerarConsumo"
        Me.cmdGerarConsumo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGerarConsumo.Size = New System.Drawing.Size(71, 25)
        Me.cmdGerarConsumo.TabIndex = 9
        Me.cmdGerarConsumo.Text = "Gerar"
        Me.cmdGerarConsumo.UseVisualStyleBackColor = False
        '
        'txtArqConsum
        '
        Me.txtArqConsum.AcceptsReturn = True
        Me.txtArqConsum.BackColor = System.Drawing.SystemColors.Window
        Me.txtArqConsum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArqConsum.Enabled = False
        Me.txtArqConsum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArqConsum.Location = New System.Drawing.Point(64, 24)
        Me.txtArqConsum.MaxLength = 0
        Me.txtArqConsum.Name = "txtArqConsum"
        Me.txtArqConsum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArqConsum.Size = New System.Drawing.Size(323, 21)
        Me.txtArqConsum.TabIndex = 7
        '
        'cmdProcuraConsumo
        '
        Me.cmdProcuraConsumo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcuraConsumo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcuraConsumo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcuraConsumo.Location = New System.Drawing.Point(388, 24)
        Me.cmdProcuraConsumo.Name = "cmdProcuraConsumo"
        Me.cmdProcuraConsumo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcuraConsumo.Size = New System.Drawing.Size(25, 19)
        Me.cmdProcuraConsumo.TabIndex = 8
        Me.cmdProcuraConsumo.Text = "..."
        Me.cmdProcuraConsumo.UseVisualStyleBackColor = False
        '
        'lblArquivoConsumo
        '
        Me.lblArquivoConsumo.AutoSize = True
        Me.lblArquivoConsumo.BackColor = System.Drawing.SystemColors.Control
        Me.lblArquivoConsumo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblArquivoConsumo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblArquivoConsumo.Location = New System.Drawing.Point(8, 27)
        Me.lblArquivoConsumo.Name = "lblArquivoConsumo"
        Me.lblArquivoConsumo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblArquivoConsumo.Size = New System.Drawing.Size(48, 13)
        Me.lblArquivoConsumo.TabIndex = 6
        Me.lblArquivoConsumo.Text = "Arquivo:"
        '
        'FrameConsumidores
        '
        Me.FrameConsumidores.BackColor = System.Drawing.SystemColors.Control
        Me.FrameConsumidores.Controls.Add(Me.cmdGerarCliente)
        Me.FrameConsumidores.Controls.Add(Me.txtArqCliente)
        Me.FrameConsumidores.Controls.Add(Me.cmdProcuraCliente)
        Me.FrameConsumidores.Controls.Add(Me.lblArquivoCliente)
        Me.FrameConsumidores.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameConsumidores.Location = New System.Drawing.Point(9, 43)
        Me.FrameConsumidores.Name = "FrameConsumidores"
        Me.FrameConsumidores.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameConsumidores.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameConsumidores.Size = New System.Drawing.Size(513, 62)
        Me.FrameConsumidores.TabIndex = 0
        Me.FrameConsumidores.TabStop = False
        Me.FrameConsumidores.Text = "Dados Unidade Consumidora"
        '
        'cmdGerarCliente
        '
        Me.cmdGerarCliente.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGerarCliente.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGerarCliente.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGerarCliente.Location = New System.Drawing.Point(424, 24)
        Me.cmdGerarCliente.Name = "cmdGerarCliente"
        Me.cmdGerarCliente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGerarCliente.Size = New System.Drawing.Size(71, 25)
        Me.cmdGerarCliente.TabIndex = 4
        Me.cmdGerarCliente.Text = "Gerar"
        Me.cmdGerarCliente.UseVisualStyleBackColor = False
        '
        'txtArqCliente
        '
        Me.txtArqCliente.AcceptsReturn = True
        Me.txtArqCliente.BackColor = System.Drawing.SystemColors.Window
        Me.txtArqCliente.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArqCliente.Enabled = False
        Me.txtArqCliente.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArqCliente.Location = New System.Drawing.Point(64, 24)
        Me.txtArqCliente.MaxLength = 0
        Me.txtArqCliente.Name = "txtArqCliente"
        Me.txtArqCliente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArqCliente.Size = New System.Drawing.Size(323, 21)
        Me.txtArqCliente.TabIndex = 2
        '
        'cmdProcuraCliente
        '
        Me.cmdProcuraCliente.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcuraCliente.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcuraCliente.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcuraCliente.Location = New System.Drawing.Point(388, 24)
        Me.cmdProcuraCliente.Name = "cmdProcuraCliente"
        Me.cmdProcuraCliente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcuraCliente.Size = New System.Drawing.Size(25, 19)
        Me.cmdProcuraCliente.TabIndex = 3
        Me.cmdProcuraCliente.Text = "..."
        Me.cmdProcuraCliente.UseVisualStyleBackColor = False
        '
        'lblArquivoCliente
        '
        Me.lblArquivoCliente.AutoSize = True
        Me.lblArquivoCliente.BackColor = System.Drawing.SystemColors.Control
        Me.lblArquivoCliente.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblArquivoCliente.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblArquivoCliente.Location = New System.Drawing.Point(8, 27)
        Me.lblArquivoCliente.Name = "lblArquivoCliente"
        Me.lblArquivoCliente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblArquivoCliente.Size = New System.Drawing.Size(48, 13)
        Me.lblArquivoCliente.TabIndex = 1
        Me.lblArquivoCliente.Text = "Arquivo:"
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(450, 217)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(71, 25)
        Me.cmdFechar.TabIndex = 10
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(9, 194)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(471, 17)
        Me.ProgressBar.TabIndex = 11
        '
        'txtMesAno
        '
        Me.txtMesAno.AllowPromptAsInput = False
        Me.txtMesAno.Location = New System.Drawing.Point(69, 8)
        Me.txtMesAno.Mask = "##/####"
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.Size = New System.Drawing.Size(63, 21)
        Me.txtMesAno.TabIndex = 14
        '
        'lblMesAno
        '
        Me.lblMesAno.AutoSize = True
        Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMesAno.Location = New System.Drawing.Point(13, 12)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMesAno.Size = New System.Drawing.Size(53, 13)
        Me.lblMesAno.TabIndex = 15
        Me.lblMesAno.Text = "Mês/Ano:"
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(479, 194)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 12
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(9, 178)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(512, 17)
        Me.lblInfo.TabIndex = 13
        '
        'frmEnvioSGD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdFechar
        Me.ClientSize = New System.Drawing.Size(534, 253)
        Me.ControlBox = False
        Me.Controls.Add(Me.FrameConsumo)
        Me.Controls.Add(Me.FrameConsumidores)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.txtMesAno)
        Me.Controls.Add(Me.lblMesAno)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEnvioSGD"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enviar dados para o SGD"
        Me.FrameConsumo.ResumeLayout(False)
        Me.FrameConsumo.PerformLayout()
        Me.FrameConsumidores.ResumeLayout(False)
        Me.FrameConsumidores.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fbdSgd As FolderBrowserDialog
#End Region
End Class
