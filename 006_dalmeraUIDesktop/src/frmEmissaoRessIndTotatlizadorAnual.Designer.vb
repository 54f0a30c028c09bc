<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmissaoRessIndTotatlizadorAnual
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents txtVersao As System.Windows.Forms.TextBox
    Public WithEvents txtDir As System.Windows.Forms.TextBox
    Public WithEvents cmdSalvarArq As System.Windows.Forms.Button
    Public WithEvents cmdGerar As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblCaminho As System.Windows.Forms.Label
    Public WithEvents lblVersao As System.Windows.Forms.Label
    Public WithEvents lblArquivo As System.Windows.Forms.Label
    Public WithEvents lblMesAno As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtArquivo = New System.Windows.Forms.TextBox()
        Me.txtVersao = New System.Windows.Forms.TextBox()
        Me.txtDir = New System.Windows.Forms.TextBox()
        Me.cmdSalvarArq = New System.Windows.Forms.Button()
        Me.cmdGerar = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblCaminho = New System.Windows.Forms.Label()
        Me.lblVersao = New System.Windows.Forms.Label()
        Me.lblArquivo = New System.Windows.Forms.Label()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.fbdRessAno = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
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
        Me.txtArquivo.Size = New System.Drawing.Size(330, 21)
        Me.txtArquivo.TabIndex = 5
        Me.txtArquivo.TabStop = False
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
        Me.txtVersao.TabIndex = 4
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
        Me.txtDir.Size = New System.Drawing.Size(305, 21)
        Me.txtDir.TabIndex = 3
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
        Me.cmdSalvarArq.TabIndex = 2
        Me.cmdSalvarArq.Text = "..."
        Me.cmdSalvarArq.UseVisualStyleBackColor = False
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
        Me.cmdGerar.TabIndex = 1
        Me.cmdGerar.Text = "&Gerar"
        Me.cmdGerar.UseVisualStyleBackColor = False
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
        Me.cmdFechar.TabIndex = 0
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'dtpMesAno
        '
        Me.dtpMesAno.Location = New System.Drawing.Point(51, 4)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(220, 21)
        Me.dtpMesAno.TabIndex = 6
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(1, 116)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(377, 25)
        Me.ProgressBar.TabIndex = 7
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
        Me.lblCaminho.TabIndex = 13
        Me.lblCaminho.Text = "Caminho:"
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
        Me.lblVersao.TabIndex = 12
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
        Me.lblArquivo.TabIndex = 11
        Me.lblArquivo.Text = "Arquivo:"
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
        Me.lblMesAno.Size = New System.Drawing.Size(30, 13)
        Me.lblMesAno.TabIndex = 10
        Me.lblMesAno.Text = "Ano:"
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
        Me.lblPerc.TabIndex = 9
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.lblInfo.TabIndex = 8
        '
        'frmEmissaoRessIndTotatlizadorAnual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(386, 141)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me.txtVersao)
        Me.Controls.Add(Me.txtDir)
        Me.Controls.Add(Me.cmdSalvarArq)
        Me.Controls.Add(Me.cmdGerar)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.dtpMesAno)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lblCaminho)
        Me.Controls.Add(Me.lblVersao)
        Me.Controls.Add(Me.lblArquivo)
        Me.Controls.Add(Me.lblMesAno)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEmissaoRessIndTotatlizadorAnual"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emissão de Ressarcimento de Indicadores Totalizado Ano"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fbdRessAno As System.Windows.Forms.FolderBrowserDialog
End Class
