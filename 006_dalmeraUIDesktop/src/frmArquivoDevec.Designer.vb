<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArquivoDevec
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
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
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Friend WithEvents cmdfechar As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chk_quarinix = New System.Windows.Forms.CheckBox()
        Me.txt_dir_pme = New System.Windows.Forms.TextBox()
        Me.chk_pme = New System.Windows.Forms.CheckBox()
        Me.pgb = New System.Windows.Forms.ProgressBar()
        Me.dtpIni = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me.cbSalvarArq = New System.Windows.Forms.Button()
        Me.txtDir = New System.Windows.Forms.TextBox()
        Me.lblArquivo = New System.Windows.Forms.Label()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdfechar = New System.Windows.Forms.Button()
        Me.fbdBanco = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chk_quarinix)
        Me.GroupBox1.Controls.Add(Me.txt_dir_pme)
        Me.GroupBox1.Controls.Add(Me.chk_pme)
        Me.GroupBox1.Controls.Add(Me.pgb)
        Me.GroupBox1.Controls.Add(Me.dtpIni)
        Me.GroupBox1.Controls.Add(Me._lblAux_0)
        Me.GroupBox1.Controls.Add(Me.cbSalvarArq)
        Me.GroupBox1.Controls.Add(Me.txtDir)
        Me.GroupBox1.Controls.Add(Me.lblArquivo)
        Me.GroupBox1.Controls.Add(Me.cmdImprimir)
        Me.GroupBox1.Controls.Add(Me.cmdfechar)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(467, 176)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filtro"
        '
        'chk_quarinix
        '
        Me.chk_quarinix.AutoSize = True
        Me.chk_quarinix.Location = New System.Drawing.Point(274, 16)
        Me.chk_quarinix.Name = "chk_quarinix"
        Me.chk_quarinix.Size = New System.Drawing.Size(38, 17)
        Me.chk_quarinix.TabIndex = 19
        Me.chk_quarinix.Text = "JC"
        Me.chk_quarinix.UseVisualStyleBackColor = True
        Me.chk_quarinix.Visible = False
        '
        'txt_dir_pme
        '
        Me.txt_dir_pme.AcceptsReturn = True
        Me.txt_dir_pme.BackColor = System.Drawing.SystemColors.Window
        Me.txt_dir_pme.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_dir_pme.Enabled = False
        Me.txt_dir_pme.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_dir_pme.Location = New System.Drawing.Point(80, 71)
        Me.txt_dir_pme.MaxLength = 0
        Me.txt_dir_pme.Name = "txt_dir_pme"
        Me.txt_dir_pme.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_dir_pme.Size = New System.Drawing.Size(340, 20)
        Me.txt_dir_pme.TabIndex = 18
        Me.txt_dir_pme.Visible = False
        '
        'chk_pme
        '
        Me.chk_pme.AutoSize = True
        Me.chk_pme.Location = New System.Drawing.Point(190, 16)
        Me.chk_pme.Name = "chk_pme"
        Me.chk_pme.Size = New System.Drawing.Size(78, 17)
        Me.chk_pme.TabIndex = 17
        Me.chk_pme.Text = "Gerar PME"
        Me.chk_pme.UseVisualStyleBackColor = True
        Me.chk_pme.Visible = False
        '
        'pgb
        '
        Me.pgb.Location = New System.Drawing.Point(6, 155)
        Me.pgb.Name = "pgb"
        Me.pgb.Size = New System.Drawing.Size(453, 12)
        Me.pgb.TabIndex = 16
        '
        'dtpIni
        '
        Me.dtpIni.Format = System.Windows.Forms.DateTimePickerFormat.[Custom]
        Me.dtpIni.Location = New System.Drawing.Point(80, 15)
        Me.dtpIni.Name = "dtpIni"
        Me.dtpIni.Size = New System.Drawing.Size(89, 20)
        Me.dtpIni.TabIndex = 14
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_0.Location = New System.Drawing.Point(12, 16)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(63, 13)
        Me._lblAux_0.TabIndex = 13
        Me._lblAux_0.Text = "Período de:"
        '
        'cbSalvarArq
        '
        Me.cbSalvarArq.BackColor = System.Drawing.SystemColors.Control
        Me.cbSalvarArq.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbSalvarArq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbSalvarArq.Location = New System.Drawing.Point(426, 38)
        Me.cbSalvarArq.Name = "cbSalvarArq"
        Me.cbSalvarArq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbSalvarArq.Size = New System.Drawing.Size(28, 20)
        Me.cbSalvarArq.TabIndex = 12
        Me.cbSalvarArq.Text = "..."
        Me.cbSalvarArq.UseVisualStyleBackColor = False
        '
        'txtDir
        '
        Me.txtDir.AcceptsReturn = True
        Me.txtDir.BackColor = System.Drawing.SystemColors.Window
        Me.txtDir.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDir.Enabled = False
        Me.txtDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDir.Location = New System.Drawing.Point(80, 41)
        Me.txtDir.MaxLength = 0
        Me.txtDir.Name = "txtDir"
        Me.txtDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDir.Size = New System.Drawing.Size(340, 20)
        Me.txtDir.TabIndex = 11
        '
        'lblArquivo
        '
        Me.lblArquivo.AutoSize = True
        Me.lblArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.lblArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblArquivo.Location = New System.Drawing.Point(12, 44)
        Me.lblArquivo.Name = "lblArquivo"
        Me.lblArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblArquivo.Size = New System.Drawing.Size(46, 13)
        Me.lblArquivo.TabIndex = 10
        Me.lblArquivo.Text = "Arquivo:"
        '
        'cmdImprimir
        '
        Me.cmdImprimir.Location = New System.Drawing.Point(339, 97)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(81, 23)
        Me.cmdImprimir.TabIndex = 8
        Me.cmdImprimir.Text = "Gerar"
        Me.cmdImprimir.UseVisualStyleBackColor = True
        '
        'cmdfechar
        '
        Me.cmdfechar.Location = New System.Drawing.Point(339, 126)
        Me.cmdfechar.Name = "cmdfechar"
        Me.cmdfechar.Size = New System.Drawing.Size(81, 23)
        Me.cmdfechar.TabIndex = 9
        Me.cmdfechar.Text = "Fechar"
        Me.cmdfechar.UseVisualStyleBackColor = True
        '
        'frmArquivoDevec
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(485, 188)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmArquivoDevec"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gerar Arquivo - DEVEC"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fbdBanco As FolderBrowserDialog
    Public WithEvents dtpIni As DateTimePicker
    Public WithEvents _lblAux_0 As Label
    Public WithEvents pgb As ProgressBar
    Friend WithEvents chk_pme As CheckBox
    Public WithEvents txt_dir_pme As TextBox
    Friend WithEvents chk_quarinix As CheckBox
    Public WithEvents cbSalvarArq As Button
    Public WithEvents txtDir As TextBox
    Public WithEvents lblArquivo As Label
#End Region 
End Class
