<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmissaoBaixaRendaVI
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
    Public WithEvents chkOficioCircular120 As System.Windows.Forms.CheckBox
    Public WithEvents chkNovoNis As System.Windows.Forms.CheckBox
    Public WithEvents chkCSV As System.Windows.Forms.CheckBox
	Public WithEvents chk472 As System.Windows.Forms.CheckBox
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdGerar As System.Windows.Forms.Button
	Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents cmdSalvarArq As System.Windows.Forms.Button
    Public WithEvents txtDir As System.Windows.Forms.TextBox
    Public WithEvents txtVersao As System.Windows.Forms.TextBox
    Public WithEvents txtArquivo As System.Windows.Forms.TextBox
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents DTPMesAno As System.Windows.Forms.DateTimePicker
    Public WithEvents lblMesAno As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblArquivo As System.Windows.Forms.Label
	Public WithEvents lblVersao As System.Windows.Forms.Label
	Public WithEvents lblCaminho As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkOficioCircular120 = New System.Windows.Forms.CheckBox()
        Me.chkNovoNis = New System.Windows.Forms.CheckBox()
        Me.chkCSV = New System.Windows.Forms.CheckBox()
        Me.chk472 = New System.Windows.Forms.CheckBox()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdGerar = New System.Windows.Forms.Button()
        Me.cmdProcessar = New System.Windows.Forms.Button()
        Me.cmdSalvarArq = New System.Windows.Forms.Button()
        Me.txtDir = New System.Windows.Forms.TextBox()
        Me.txtVersao = New System.Windows.Forms.TextBox()
        Me.txtArquivo = New System.Windows.Forms.TextBox()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.DTPMesAno = New System.Windows.Forms.DateTimePicker()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblArquivo = New System.Windows.Forms.Label()
        Me.lblVersao = New System.Windows.Forms.Label()
        Me.lblCaminho = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'chkOficioCircular120
        '
        Me.chkOficioCircular120.BackColor = System.Drawing.SystemColors.Control
        Me.chkOficioCircular120.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOficioCircular120.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOficioCircular120.Location = New System.Drawing.Point(7, 92)
        Me.chkOficioCircular120.Name = "chkOficioCircular120"
        Me.chkOficioCircular120.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOficioCircular120.Size = New System.Drawing.Size(165, 15)
        Me.chkOficioCircular120.TabIndex = 19
        Me.chkOficioCircular120.Text = "Of.Cir.120"
        Me.chkOficioCircular120.UseVisualStyleBackColor = False
        '
        'chkNovoNis
        '
        Me.chkNovoNis.BackColor = System.Drawing.SystemColors.Control
        Me.chkNovoNis.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNovoNis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNovoNis.Location = New System.Drawing.Point(177, 91)
        Me.chkNovoNis.Name = "chkNovoNis"
        Me.chkNovoNis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNovoNis.Size = New System.Drawing.Size(165, 16)
        Me.chkNovoNis.TabIndex = 18
        Me.chkNovoNis.Text = "Novo Nis"
        Me.chkNovoNis.UseVisualStyleBackColor = False
        '
        'chkCSV
        '
        Me.chkCSV.BackColor = System.Drawing.SystemColors.Control
        Me.chkCSV.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCSV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCSV.Location = New System.Drawing.Point(177, 74)
        Me.chkCSV.Name = "chkCSV"
        Me.chkCSV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCSV.Size = New System.Drawing.Size(165, 15)
        Me.chkCSV.TabIndex = 17
        Me.chkCSV.Text = "Gerar CSV"
        Me.chkCSV.UseVisualStyleBackColor = False
        '
        'chk472
        '
        Me.chk472.BackColor = System.Drawing.SystemColors.Control
        Me.chk472.Checked = True
        Me.chk472.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk472.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk472.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk472.Location = New System.Drawing.Point(7, 74)
        Me.chk472.Name = "chk472"
        Me.chk472.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk472.Size = New System.Drawing.Size(165, 15)
        Me.chk472.TabIndex = 16
        Me.chk472.Text = "Res. 472 24/01/2012"
        Me.chk472.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(94, 114)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(81, 25)
        Me.cmdImprimir.TabIndex = 13
        Me.cmdImprimir.Text = "&Imprimir"
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(256, 114)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(81, 25)
        Me.cmdFechar.TabIndex = 15
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdGerar
        '
        Me.cmdGerar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGerar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGerar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGerar.Location = New System.Drawing.Point(175, 114)
        Me.cmdGerar.Name = "cmdGerar"
        Me.cmdGerar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGerar.Size = New System.Drawing.Size(81, 25)
        Me.cmdGerar.TabIndex = 14
        Me.cmdGerar.Text = "&Gerar"
        Me.cmdGerar.UseVisualStyleBackColor = False
        '
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Location = New System.Drawing.Point(13, 114)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(81, 25)
        Me.cmdProcessar.TabIndex = 12
        Me.cmdProcessar.Text = "&Processar"
        Me.cmdProcessar.UseVisualStyleBackColor = False
        '
        'cmdSalvarArq
        '
        Me.cmdSalvarArq.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvarArq.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvarArq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvarArq.Location = New System.Drawing.Point(51, 29)
        Me.cmdSalvarArq.Name = "cmdSalvarArq"
        Me.cmdSalvarArq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvarArq.Size = New System.Drawing.Size(25, 19)
        Me.cmdSalvarArq.TabIndex = 5
        Me.cmdSalvarArq.Text = "..."
        Me.cmdSalvarArq.UseVisualStyleBackColor = False
        '
        'txtDir
        '
        Me.txtDir.AcceptsReturn = True
        Me.txtDir.BackColor = System.Drawing.SystemColors.Window
        Me.txtDir.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDir.Location = New System.Drawing.Point(77, 29)
        Me.txtDir.MaxLength = 0
        Me.txtDir.Name = "txtDir"
        Me.txtDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDir.Size = New System.Drawing.Size(267, 21)
        Me.txtDir.TabIndex = 6
        '
        'txtVersao
        '
        Me.txtVersao.AcceptsReturn = True
        Me.txtVersao.BackColor = System.Drawing.SystemColors.Window
        Me.txtVersao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVersao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVersao.Location = New System.Drawing.Point(302, 5)
        Me.txtVersao.MaxLength = 2
        Me.txtVersao.Name = "txtVersao"
        Me.txtVersao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVersao.Size = New System.Drawing.Size(42, 21)
        Me.txtVersao.TabIndex = 3
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Window
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(51, 51)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(293, 21)
        Me.txtArquivo.TabIndex = 8
        Me.txtArquivo.TabStop = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(4, 157)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(298, 17)
        Me.ProgressBar.TabIndex = 10
        '
        'DTPMesAno
        '
        Me.DTPMesAno.Location = New System.Drawing.Point(51, 5)
        Me.DTPMesAno.Name = "DTPMesAno"
        Me.DTPMesAno.Size = New System.Drawing.Size(68, 21)
        Me.DTPMesAno.TabIndex = 1
        '
        'lblMesAno
        '
        Me.lblMesAno.AutoSize = True
        Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMesAno.Location = New System.Drawing.Point(4, 9)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMesAno.Size = New System.Drawing.Size(53, 13)
        Me.lblMesAno.TabIndex = 0
        Me.lblMesAno.Text = "Mês/Ano:"
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(301, 157)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 11
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(4, 141)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(340, 17)
        Me.lblInfo.TabIndex = 9
        '
        'lblArquivo
        '
        Me.lblArquivo.AutoSize = True
        Me.lblArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.lblArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblArquivo.Location = New System.Drawing.Point(4, 54)
        Me.lblArquivo.Name = "lblArquivo"
        Me.lblArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblArquivo.Size = New System.Drawing.Size(48, 13)
        Me.lblArquivo.TabIndex = 7
        Me.lblArquivo.Text = "Arquivo:"
        '
        'lblVersao
        '
        Me.lblVersao.BackColor = System.Drawing.SystemColors.Control
        Me.lblVersao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVersao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVersao.Location = New System.Drawing.Point(262, 10)
        Me.lblVersao.Name = "lblVersao"
        Me.lblVersao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVersao.Size = New System.Drawing.Size(47, 11)
        Me.lblVersao.TabIndex = 2
        Me.lblVersao.Text = "Versão:"
        '
        'lblCaminho
        '
        Me.lblCaminho.AutoSize = True
        Me.lblCaminho.BackColor = System.Drawing.SystemColors.Control
        Me.lblCaminho.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCaminho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCaminho.Location = New System.Drawing.Point(4, 32)
        Me.lblCaminho.Name = "lblCaminho"
        Me.lblCaminho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCaminho.Size = New System.Drawing.Size(52, 13)
        Me.lblCaminho.TabIndex = 4
        Me.lblCaminho.Text = "Caminho:"
        '
        'frmEmissaoBaixaRendaVI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(347, 179)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkOficioCircular120)
        Me.Controls.Add(Me.chkNovoNis)
        Me.Controls.Add(Me.chkCSV)
        Me.Controls.Add(Me.chk472)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdGerar)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me.cmdSalvarArq)
        Me.Controls.Add(Me.txtDir)
        Me.Controls.Add(Me.txtVersao)
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.DTPMesAno)
        Me.Controls.Add(Me.lblMesAno)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblArquivo)
        Me.Controls.Add(Me.lblVersao)
        Me.Controls.Add(Me.lblCaminho)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmissaoBaixaRendaVI"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emissão da Planilha de Baixa Renda Res. 414 - Anexo VI"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
