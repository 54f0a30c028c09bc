<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRelRecebDiario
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
	Public WithEvents cmbBanco As System.Windows.Forms.ComboBox
	Public WithEvents cmbModelo As System.Windows.Forms.ComboBox
	Public WithEvents dtpIni As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpFim As System.Windows.Forms.DateTimePicker
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents txtModelo As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmRelRecebDiario))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdFechar = New System.Windows.Forms.Button()
		Me.cmdImprimir = New System.Windows.Forms.Button()
		Me.cmbBanco = New System.Windows.Forms.ComboBox()
		Me.cmbModelo = New System.Windows.Forms.ComboBox()
		Me.dtpIni = New System.Windows.Forms.DateTimePicker()
		Me.dtpFim = New System.Windows.Forms.DateTimePicker()
		Me.ProgressBar = New System.Windows.Forms.ProgressBar()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtModelo = New System.Windows.Forms.Label()
		Me.lblInfo = New System.Windows.Forms.Label()
		Me.lblPerc = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cmbMotivoBaixa = New System.Windows.Forms.ComboBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
		Me.cmdFechar.Location = New System.Drawing.Point(347, 0)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
		Me.cmdFechar.TabIndex = 9
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdImprimir
		'
		Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
		Me.cmdImprimir.Location = New System.Drawing.Point(274, 0)
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
		Me.cmdImprimir.TabIndex = 8
		Me.cmdImprimir.Text = "Im&primir"
		Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdImprimir.UseVisualStyleBackColor = False
		'
		'cmbBanco
		'
		Me.cmbBanco.BackColor = System.Drawing.SystemColors.Window
		Me.cmbBanco.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbBanco.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbBanco.Location = New System.Drawing.Point(68, 55)
		Me.cmbBanco.Name = "cmbBanco"
		Me.cmbBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbBanco.Size = New System.Drawing.Size(203, 25)
		Me.cmbBanco.TabIndex = 7
		Me.cmbBanco.TabStop = False
		'
		'cmbModelo
		'
		Me.cmbModelo.BackColor = System.Drawing.SystemColors.Window
		Me.cmbModelo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbModelo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbModelo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbModelo.Items.AddRange(New Object(){"Resumido", "Detalhado"})
		Me.cmbModelo.Location = New System.Drawing.Point(68, 30)
		Me.cmbModelo.Name = "cmbModelo"
		Me.cmbModelo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbModelo.Size = New System.Drawing.Size(203, 25)
		Me.cmbModelo.TabIndex = 5
		Me.cmbModelo.TabStop = False
		'
		'dtpIni
		'
		Me.dtpIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpIni.Location = New System.Drawing.Point(68, 5)
		Me.dtpIni.Name = "dtpIni"
		Me.dtpIni.Size = New System.Drawing.Size(81, 24)
		Me.dtpIni.TabIndex = 1
		'
		'dtpFim
		'
		Me.dtpFim.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpFim.Location = New System.Drawing.Point(190, 5)
		Me.dtpFim.Name = "dtpFim"
		Me.dtpFim.Size = New System.Drawing.Size(81, 24)
		Me.dtpFim.TabIndex = 3
		'
		'ProgressBar
		'
		Me.ProgressBar.Location = New System.Drawing.Point(5, 129)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(372, 17)
		Me.ProgressBar.TabIndex = 11
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(4, 59)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(51, 17)
		Me.Label3.TabIndex = 6
		Me.Label3.Text = "Banco:"
		'
		'txtModelo
		'
		Me.txtModelo.AutoSize = True
		Me.txtModelo.BackColor = System.Drawing.SystemColors.Control
		Me.txtModelo.Cursor = System.Windows.Forms.Cursors.Default
		Me.txtModelo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.txtModelo.Location = New System.Drawing.Point(4, 34)
		Me.txtModelo.Name = "txtModelo"
		Me.txtModelo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtModelo.Size = New System.Drawing.Size(56, 17)
		Me.txtModelo.TabIndex = 4
		Me.txtModelo.Text = "Modelo:"
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(5, 113)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(414, 17)
		Me.lblInfo.TabIndex = 10
		'
		'lblPerc
		'
		Me.lblPerc.BackColor = System.Drawing.Color.Transparent
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPerc.Location = New System.Drawing.Point(376, 129)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(43, 17)
		Me.lblPerc.TabIndex = 12
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(156, 9)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(35, 17)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = " até "
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(4, 9)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(78, 17)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Período de:"
		'
		'cmbMotivoBaixa
		'
		Me.cmbMotivoBaixa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbMotivoBaixa.FormattingEnabled = True
		Me.cmbMotivoBaixa.Items.AddRange(New Object(){"Débito", "Crédito", "Pix", "Depósito Itaú", "Depósito Caixa", "Depósito Sicoob"})
		Me.cmbMotivoBaixa.Location = New System.Drawing.Point(69, 85)
		Me.cmbMotivoBaixa.Name = "cmbMotivoBaixa"
		Me.cmbMotivoBaixa.Size = New System.Drawing.Size(340, 25)
		Me.cmbMotivoBaixa.TabIndex = 45
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(5, 88)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(39, 17)
		Me.Label4.TabIndex = 46
		Me.Label4.Text = "Tipo:"
		'
		'FrmRelRecebDiario
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 17!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(424, 158)
		Me.ControlBox = False
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.cmbMotivoBaixa)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdImprimir)
		Me.Controls.Add(Me.cmbBanco)
		Me.Controls.Add(Me.cmbModelo)
		Me.Controls.Add(Me.dtpIni)
		Me.Controls.Add(Me.dtpFim)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.txtModelo)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.lblPerc)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(347, 156)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FrmRelRecebDiario"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Recebimentos por dia"
		Me.ResumeLayout(False)
		Me.PerformLayout()

End Sub
#End Region
    Friend WithEvents cmbMotivoBaixa As ComboBox
    Public WithEvents Label4 As Label
End Class
