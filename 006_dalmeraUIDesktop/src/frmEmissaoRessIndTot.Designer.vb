<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmissaoRessIndTot
    Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer"
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents chkNivelTensao As System.Windows.Forms.CheckBox
	Public WithEvents chkDicri As System.Windows.Forms.CheckBox
	Public WithEvents chkDicFicDmic As System.Windows.Forms.CheckBox
	Public WithEvents fmeAux As System.Windows.Forms.GroupBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdGerar As System.Windows.Forms.Button
	Public WithEvents cmdSalvarArq As System.Windows.Forms.Button
	Public WithEvents txtDir As System.Windows.Forms.TextBox
	Public WithEvents txtVersao As System.Windows.Forms.TextBox
	Public WithEvents txtArquivo As System.Windows.Forms.TextBox
	Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents opobAnual As System.Windows.Forms.RadioButton
	Public WithEvents opbTrimestral As System.Windows.Forms.RadioButton
	Public WithEvents opbMensal As System.Windows.Forms.RadioButton
	Public WithEvents fmeOpcoes As System.Windows.Forms.GroupBox
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblMesAno As System.Windows.Forms.Label
	Public WithEvents lblArquivo As System.Windows.Forms.Label
	Public WithEvents lblVersao As System.Windows.Forms.Label
	Public WithEvents lblCaminho As System.Windows.Forms.Label
	'OBSERVAÇÃO: O procedimento a seguir é requerido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fmeAux = New System.Windows.Forms.GroupBox()
        Me.chkNivelTensao = New System.Windows.Forms.CheckBox()
        Me.chkDicri = New System.Windows.Forms.CheckBox()
        Me.chkDicFicDmic = New System.Windows.Forms.CheckBox()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdGerar = New System.Windows.Forms.Button()
        Me.cmdSalvarArq = New System.Windows.Forms.Button()
        Me.txtDir = New System.Windows.Forms.TextBox()
        Me.txtVersao = New System.Windows.Forms.TextBox()
        Me.txtArquivo = New System.Windows.Forms.TextBox()
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.fmeOpcoes = New System.Windows.Forms.GroupBox()
        Me.opobAnual = New System.Windows.Forms.RadioButton()
        Me.opbTrimestral = New System.Windows.Forms.RadioButton()
        Me.opbMensal = New System.Windows.Forms.RadioButton()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.lblArquivo = New System.Windows.Forms.Label()
        Me.lblVersao = New System.Windows.Forms.Label()
        Me.lblCaminho = New System.Windows.Forms.Label()
        Me.fbdressarcimentotot = New System.Windows.Forms.FolderBrowserDialog()
        Me.fmeAux.SuspendLayout()
        Me.fmeOpcoes.SuspendLayout()
        Me.SuspendLayout()
        '
        'fmeAux
        '
        Me.fmeAux.BackColor = System.Drawing.SystemColors.Control
        Me.fmeAux.Controls.Add(Me.chkNivelTensao)
        Me.fmeAux.Controls.Add(Me.chkDicri)
        Me.fmeAux.Controls.Add(Me.chkDicFicDmic)
        Me.fmeAux.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.Location = New System.Drawing.Point(401, 1)
        Me.fmeAux.Name = "fmeAux"
        Me.fmeAux.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeAux.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeAux.Size = New System.Drawing.Size(109, 89)
        Me.fmeAux.TabIndex = 18
        Me.fmeAux.TabStop = False
        Me.fmeAux.Text = "Tipo"
        '
        'chkNivelTensao
        '
        Me.chkNivelTensao.BackColor = System.Drawing.SystemColors.Control
        Me.chkNivelTensao.Checked = True
        Me.chkNivelTensao.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNivelTensao.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNivelTensao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNivelTensao.Location = New System.Drawing.Point(6, 59)
        Me.chkNivelTensao.Name = "chkNivelTensao"
        Me.chkNivelTensao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNivelTensao.Size = New System.Drawing.Size(92, 16)
        Me.chkNivelTensao.TabIndex = 21
        Me.chkNivelTensao.Text = "Nível Tensão"
        Me.chkNivelTensao.UseVisualStyleBackColor = False
        '
        'chkDicri
        '
        Me.chkDicri.BackColor = System.Drawing.SystemColors.Control
        Me.chkDicri.Checked = True
        Me.chkDicri.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDicri.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDicri.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDicri.Location = New System.Drawing.Point(6, 39)
        Me.chkDicri.Name = "chkDicri"
        Me.chkDicri.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDicri.Size = New System.Drawing.Size(92, 15)
        Me.chkDicri.TabIndex = 20
        Me.chkDicri.Text = "Dicri"
        Me.chkDicri.UseVisualStyleBackColor = False
        '
        'chkDicFicDmic
        '
        Me.chkDicFicDmic.BackColor = System.Drawing.SystemColors.Control
        Me.chkDicFicDmic.Checked = True
        Me.chkDicFicDmic.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDicFicDmic.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDicFicDmic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDicFicDmic.Location = New System.Drawing.Point(6, 18)
        Me.chkDicFicDmic.Name = "chkDicFicDmic"
        Me.chkDicFicDmic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDicFicDmic.Size = New System.Drawing.Size(92, 15)
        Me.chkDicFicDmic.TabIndex = 19
        Me.chkDicFicDmic.Text = "Dic,Fic e Dmic"
        Me.chkDicFicDmic.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(298, 74)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(81, 25)
        Me.cmdFechar.TabIndex = 14
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdGerar
        '
        Me.cmdGerar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGerar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGerar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGerar.Location = New System.Drawing.Point(217, 74)
        Me.cmdGerar.Name = "cmdGerar"
        Me.cmdGerar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGerar.Size = New System.Drawing.Size(81, 25)
        Me.cmdGerar.TabIndex = 13
        Me.cmdGerar.Text = "&Gerar"
        Me.cmdGerar.UseVisualStyleBackColor = False
        '
        'cmdSalvarArq
        '
        Me.cmdSalvarArq.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvarArq.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvarArq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvarArq.Location = New System.Drawing.Point(48, 30)
        Me.cmdSalvarArq.Name = "cmdSalvarArq"
        Me.cmdSalvarArq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvarArq.Size = New System.Drawing.Size(25, 19)
        Me.cmdSalvarArq.TabIndex = 9
        Me.cmdSalvarArq.Text = "..."
        Me.cmdSalvarArq.UseVisualStyleBackColor = False
        '
        'txtDir
        '
        Me.txtDir.AcceptsReturn = True
        Me.txtDir.BackColor = System.Drawing.SystemColors.Window
        Me.txtDir.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDir.Location = New System.Drawing.Point(74, 30)
        Me.txtDir.MaxLength = 0
        Me.txtDir.Name = "txtDir"
        Me.txtDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDir.Size = New System.Drawing.Size(305, 19)
        Me.txtDir.TabIndex = 10
        '
        'txtVersao
        '
        Me.txtVersao.AcceptsReturn = True
        Me.txtVersao.BackColor = System.Drawing.SystemColors.Window
        Me.txtVersao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVersao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVersao.Location = New System.Drawing.Point(337, 4)
        Me.txtVersao.MaxLength = 2
        Me.txtVersao.Name = "txtVersao"
        Me.txtVersao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVersao.Size = New System.Drawing.Size(42, 21)
        Me.txtVersao.TabIndex = 7
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Window
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(49, 53)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(330, 19)
        Me.txtArquivo.TabIndex = 12
        Me.txtArquivo.TabStop = False
        '
        'dtpMesAno
        '
        Me.dtpMesAno.Location = New System.Drawing.Point(51, 4)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(68, 21)
        Me.dtpMesAno.TabIndex = 1
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(1, 116)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(377, 25)
        Me.ProgressBar.TabIndex = 15
        '
        'fmeOpcoes
        '
        Me.fmeOpcoes.BackColor = System.Drawing.SystemColors.Control
        Me.fmeOpcoes.Controls.Add(Me.opobAnual)
        Me.fmeOpcoes.Controls.Add(Me.opbTrimestral)
        Me.fmeOpcoes.Controls.Add(Me.opbMensal)
        Me.fmeOpcoes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeOpcoes.Location = New System.Drawing.Point(122, -2)
        Me.fmeOpcoes.Name = "fmeOpcoes"
        Me.fmeOpcoes.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeOpcoes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeOpcoes.Size = New System.Drawing.Size(175, 27)
        Me.fmeOpcoes.TabIndex = 2
        Me.fmeOpcoes.TabStop = False
        '
        'opobAnual
        '
        Me.opobAnual.BackColor = System.Drawing.SystemColors.Control
        Me.opobAnual.Cursor = System.Windows.Forms.Cursors.Default
        Me.opobAnual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opobAnual.Location = New System.Drawing.Point(125, 10)
        Me.opobAnual.Name = "opobAnual"
        Me.opobAnual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opobAnual.Size = New System.Drawing.Size(48, 15)
        Me.opobAnual.TabIndex = 5
        Me.opobAnual.TabStop = True
        Me.opobAnual.Text = "Anual"
        Me.opobAnual.UseVisualStyleBackColor = False
        '
        'opbTrimestral
        '
        Me.opbTrimestral.BackColor = System.Drawing.SystemColors.Control
        Me.opbTrimestral.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbTrimestral.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbTrimestral.Location = New System.Drawing.Point(57, 10)
        Me.opbTrimestral.Name = "opbTrimestral"
        Me.opbTrimestral.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbTrimestral.Size = New System.Drawing.Size(68, 16)
        Me.opbTrimestral.TabIndex = 4
        Me.opbTrimestral.TabStop = True
        Me.opbTrimestral.Text = "Trimestral"
        Me.opbTrimestral.UseVisualStyleBackColor = False
        '
        'opbMensal
        '
        Me.opbMensal.BackColor = System.Drawing.SystemColors.Control
        Me.opbMensal.Checked = True
        Me.opbMensal.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbMensal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbMensal.Location = New System.Drawing.Point(3, 10)
        Me.opbMensal.Name = "opbMensal"
        Me.opbMensal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbMensal.Size = New System.Drawing.Size(54, 15)
        Me.opbMensal.TabIndex = 3
        Me.opbMensal.TabStop = True
        Me.opbMensal.Text = "Mensal"
        Me.opbMensal.UseVisualStyleBackColor = False
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo.Location = New System.Drawing.Point(1, 100)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(332, 17)
        Me.lblInfo.TabIndex = 17
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPerc.Location = New System.Drawing.Point(334, 100)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 16
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblMesAno
        '
        Me.lblMesAno.AutoSize = True
        Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMesAno.Location = New System.Drawing.Point(4, 8)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMesAno.Size = New System.Drawing.Size(53, 13)
        Me.lblMesAno.TabIndex = 0
        Me.lblMesAno.Text = "Mês/Ano:"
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
        Me.lblArquivo.TabIndex = 11
        Me.lblArquivo.Text = "Arquivo:"
        '
        'lblVersao
        '
        Me.lblVersao.BackColor = System.Drawing.SystemColors.Control
        Me.lblVersao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVersao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVersao.Location = New System.Drawing.Point(298, 9)
        Me.lblVersao.Name = "lblVersao"
        Me.lblVersao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVersao.Size = New System.Drawing.Size(47, 11)
        Me.lblVersao.TabIndex = 6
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
        Me.lblCaminho.TabIndex = 8
        Me.lblCaminho.Text = "Caminho:"
        '
        'frmEmissaoRessIndTot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(532, 141)
        Me.ControlBox = False
        Me.Controls.Add(Me.fmeAux)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdGerar)
        Me.Controls.Add(Me.cmdSalvarArq)
        Me.Controls.Add(Me.txtDir)
        Me.Controls.Add(Me.txtVersao)
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me.dtpMesAno)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.fmeOpcoes)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblMesAno)
        Me.Controls.Add(Me.lblArquivo)
        Me.Controls.Add(Me.lblVersao)
        Me.Controls.Add(Me.lblCaminho)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmissaoRessIndTot"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emissão de Ressarcimento de Indicadores Totalizado"
        Me.fmeAux.ResumeLayout(False)
        Me.fmeOpcoes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents fbdressarcimentotot As System.Windows.Forms.FolderBrowserDialog
#End Region 
End Class
