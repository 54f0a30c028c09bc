<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmEmissaoBaixaRenda
#Region "Código gerado pelo Windows Form Designer "
	Inherits System.Windows.Forms.Form
	'Form substitui o Dispose para limpar a lista de componentes.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Exigido pelo Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'Obsoleto na programação do windows form
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: O procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkCSV = New System.Windows.Forms.CheckBox()
        Me.chkZeraValores = New System.Windows.Forms.CheckBox()
        Me.txtArquivo = New System.Windows.Forms.TextBox()
        Me.cmdProcessar = New System.Windows.Forms.Button()
        Me.cmdGerar = New System.Windows.Forms.Button()
        Me.txtVersao = New System.Windows.Forms.TextBox()
        Me.txtDir = New System.Windows.Forms.TextBox()
        Me.cmdSalvarArq = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.DTPMesAno = New System.Windows.Forms.DateTimePicker()
        Me.lblCaminho = New System.Windows.Forms.Label()
        Me.lblVersao = New System.Windows.Forms.Label()
        Me.lblArquivo = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.fbdressarcimento = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'chkCSV
        '
        Me.chkCSV.BackColor = System.Drawing.SystemColors.Control
        Me.chkCSV.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCSV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCSV.Location = New System.Drawing.Point(242, 74)
        Me.chkCSV.Name = "chkCSV"
        Me.chkCSV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCSV.Size = New System.Drawing.Size(88, 15)
        Me.chkCSV.TabIndex = 17
        Me.chkCSV.Text = "Gerar CSV"
        Me.chkCSV.UseVisualStyleBackColor = False
        '
        'chkZeraValores
        '
        Me.chkZeraValores.BackColor = System.Drawing.SystemColors.Control
        Me.chkZeraValores.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkZeraValores.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkZeraValores.Location = New System.Drawing.Point(4, 75)
        Me.chkZeraValores.Name = "chkZeraValores"
        Me.chkZeraValores.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkZeraValores.Size = New System.Drawing.Size(234, 15)
        Me.chkZeraValores.TabIndex = 16
        Me.chkZeraValores.Text = "Oficio Circular 411/2011 SRC/ANEEL"
        Me.chkZeraValores.UseVisualStyleBackColor = False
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
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Location = New System.Drawing.Point(13, 93)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(81, 25)
        Me.cmdProcessar.TabIndex = 12
        Me.cmdProcessar.Text = "&Processar"
        Me.cmdProcessar.UseVisualStyleBackColor = False
        '
        'cmdGerar
        '
        Me.cmdGerar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGerar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGerar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGerar.Location = New System.Drawing.Point(175, 93)
        Me.cmdGerar.Name = "cmdGerar"
        Me.cmdGerar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGerar.Size = New System.Drawing.Size(81, 25)
        Me.cmdGerar.TabIndex = 14
        Me.cmdGerar.Text = "&Gerar"
        Me.cmdGerar.UseVisualStyleBackColor = False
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
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(256, 93)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(81, 25)
        Me.cmdFechar.TabIndex = 15
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(94, 93)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(81, 25)
        Me.cmdImprimir.TabIndex = 13
        Me.cmdImprimir.Text = "&Imprimir"
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(4, 136)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(298, 17)
        Me.ProgressBar.TabIndex = 10
        '
        'DTPMesAno
        '
        Me.DTPMesAno.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DTPMesAno.Location = New System.Drawing.Point(51, 5)
        Me.DTPMesAno.Name = "DTPMesAno"
        Me.DTPMesAno.Size = New System.Drawing.Size(101, 21)
        Me.DTPMesAno.TabIndex = 1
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
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(4, 120)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(340, 17)
        Me.lblInfo.TabIndex = 9
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(301, 136)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 11
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        'frmEmissaoBaixaRenda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(347, 157)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkCSV)
        Me.Controls.Add(Me.chkZeraValores)
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me.cmdGerar)
        Me.Controls.Add(Me.txtVersao)
        Me.Controls.Add(Me.txtDir)
        Me.Controls.Add(Me.cmdSalvarArq)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.DTPMesAno)
        Me.Controls.Add(Me.lblCaminho)
        Me.Controls.Add(Me.lblVersao)
        Me.Controls.Add(Me.lblArquivo)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblMesAno)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(169, 134)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmissaoBaixaRenda"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emissão da Planilha de Baixa Renda Res. 89 - Anexo I"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public WithEvents chkCSV As System.Windows.Forms.CheckBox
	Public WithEvents chkZeraValores As System.Windows.Forms.CheckBox
	Public WithEvents txtArquivo As System.Windows.Forms.TextBox
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents cmdGerar As System.Windows.Forms.Button
    Public WithEvents txtVersao As System.Windows.Forms.TextBox
    Public WithEvents txtDir As System.Windows.Forms.TextBox
    Public WithEvents cmdSalvarArq As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents DTPMesAno As System.Windows.Forms.DateTimePicker
    Public WithEvents lblCaminho As System.Windows.Forms.Label
    Public WithEvents lblVersao As System.Windows.Forms.Label
    Public WithEvents lblArquivo As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblMesAno As System.Windows.Forms.Label
    Friend WithEvents fbdressarcimento As System.Windows.Forms.FolderBrowserDialog
#End Region
End Class
