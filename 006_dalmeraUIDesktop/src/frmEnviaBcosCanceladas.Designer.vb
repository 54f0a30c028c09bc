<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmEnviaBcosCanceladas
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtConta = New System.Windows.Forms.TextBox
        Me.txtLivro = New System.Windows.Forms.TextBox
        Me.txtZona = New System.Windows.Forms.TextBox
        Me.txtMesAno = New System.Windows.Forms.TextBox
        Me.cbProcessar = New System.Windows.Forms.Button
        Me.chkTrans = New System.Windows.Forms.CheckBox
        Me.lblZlc = New System.Windows.Forms.Label
        Me.lblMesAno = New System.Windows.Forms.Label
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.cbSalvarArq = New System.Windows.Forms.Button
        Me.cbxBanco = New System.Windows.Forms.ComboBox
        Me.txtDir = New System.Windows.Forms.TextBox
        Me.lblBanco = New System.Windows.Forms.Label
        Me.lblArquivo = New System.Windows.Forms.Label
        Me.cmbTipo = New System.Windows.Forms.ComboBox
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblPerc = New System.Windows.Forms.Label
        Me.txtSequencial = New System.Windows.Forms.TextBox
        Me.lblSequencial = New System.Windows.Forms.Label
        Me.fbdBanco = New System.Windows.Forms.FolderBrowserDialog
        Me.SuspendLayout()
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(135, 90)
        Me.txtConta.MaxLength = 0
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(57, 20)
        Me.txtConta.TabIndex = 33
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(104, 90)
        Me.txtLivro.MaxLength = 0
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(29, 20)
        Me.txtLivro.TabIndex = 32
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(63, 90)
        Me.txtZona.MaxLength = 0
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(38, 20)
        Me.txtZona.TabIndex = 31
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMesAno
        '
        Me.txtMesAno.AcceptsReturn = True
        Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
        Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMesAno.Location = New System.Drawing.Point(63, 12)
        Me.txtMesAno.MaxLength = 7
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMesAno.Size = New System.Drawing.Size(57, 20)
        Me.txtMesAno.TabIndex = 30
        '
        'cbProcessar
        '
        Me.cbProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cbProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbProcessar.Location = New System.Drawing.Point(10, 146)
        Me.cbProcessar.Name = "cbProcessar"
        Me.cbProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbProcessar.Size = New System.Drawing.Size(62, 25)
        Me.cbProcessar.TabIndex = 29
        Me.cbProcessar.Text = "Processar"
        Me.cbProcessar.UseVisualStyleBackColor = False
        '
        'chkTrans
        '
        Me.chkTrans.BackColor = System.Drawing.SystemColors.Control
        Me.chkTrans.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTrans.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTrans.Location = New System.Drawing.Point(266, 92)
        Me.chkTrans.Name = "chkTrans"
        Me.chkTrans.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTrans.Size = New System.Drawing.Size(103, 17)
        Me.chkTrans.TabIndex = 28
        Me.chkTrans.Text = "Em faturamento"
        Me.chkTrans.UseVisualStyleBackColor = False
        '
        'lblZlc
        '
        Me.lblZlc.BackColor = System.Drawing.SystemColors.Control
        Me.lblZlc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblZlc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZlc.Location = New System.Drawing.Point(26, 94)
        Me.lblZlc.Name = "lblZlc"
        Me.lblZlc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZlc.Size = New System.Drawing.Size(33, 13)
        Me.lblZlc.TabIndex = 34
        Me.lblZlc.Text = "Z.L.C:"
        '
        'lblMesAno
        '
        Me.lblMesAno.AutoSize = True
        Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMesAno.Location = New System.Drawing.Point(7, 15)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMesAno.Size = New System.Drawing.Size(54, 13)
        Me.lblMesAno.TabIndex = 27
        Me.lblMesAno.Text = "Mês/Ano:"
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(306, 146)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(71, 25)
        Me.cmdFechar.TabIndex = 35
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cbSalvarArq
        '
        Me.cbSalvarArq.BackColor = System.Drawing.SystemColors.Control
        Me.cbSalvarArq.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbSalvarArq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbSalvarArq.Location = New System.Drawing.Point(352, 64)
        Me.cbSalvarArq.Name = "cbSalvarArq"
        Me.cbSalvarArq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbSalvarArq.Size = New System.Drawing.Size(25, 19)
        Me.cbSalvarArq.TabIndex = 40
        Me.cbSalvarArq.Text = "..."
        Me.cbSalvarArq.UseVisualStyleBackColor = False
        '
        'cbxBanco
        '
        Me.cbxBanco.BackColor = System.Drawing.SystemColors.Window
        Me.cbxBanco.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbxBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxBanco.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbxBanco.Location = New System.Drawing.Point(63, 38)
        Me.cbxBanco.Name = "cbxBanco"
        Me.cbxBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbxBanco.Size = New System.Drawing.Size(314, 21)
        Me.cbxBanco.TabIndex = 37
        '
        'txtDir
        '
        Me.txtDir.AcceptsReturn = True
        Me.txtDir.BackColor = System.Drawing.SystemColors.Window
        Me.txtDir.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDir.Location = New System.Drawing.Point(63, 64)
        Me.txtDir.MaxLength = 0
        Me.txtDir.Name = "txtDir"
        Me.txtDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDir.Size = New System.Drawing.Size(283, 20)
        Me.txtDir.TabIndex = 39
        '
        'lblBanco
        '
        Me.lblBanco.AutoSize = True
        Me.lblBanco.BackColor = System.Drawing.SystemColors.Control
        Me.lblBanco.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBanco.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBanco.Location = New System.Drawing.Point(7, 42)
        Me.lblBanco.Name = "lblBanco"
        Me.lblBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBanco.Size = New System.Drawing.Size(41, 13)
        Me.lblBanco.TabIndex = 36
        Me.lblBanco.Text = "Banco:"
        '
        'lblArquivo
        '
        Me.lblArquivo.AutoSize = True
        Me.lblArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.lblArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblArquivo.Location = New System.Drawing.Point(7, 67)
        Me.lblArquivo.Name = "lblArquivo"
        Me.lblArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblArquivo.Size = New System.Drawing.Size(46, 13)
        Me.lblArquivo.TabIndex = 38
        Me.lblArquivo.Text = "Arquivo:"
        '
        'cmbTipo
        '
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Enabled = False
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Items.AddRange(New Object() {"Remessa débito", "Remessa boleto"})
        Me.cmbTipo.Location = New System.Drawing.Point(476, 15)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(96, 21)
        Me.cmbTipo.TabIndex = 41
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(9, 190)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(324, 17)
        Me.ProgressBar.TabIndex = 75
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(10, 174)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(365, 17)
        Me.lblInfo.TabIndex = 74
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(332, 190)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 76
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSequencial
        '
        Me.txtSequencial.AcceptsReturn = True
        Me.txtSequencial.BackColor = System.Drawing.SystemColors.Window
        Me.txtSequencial.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSequencial.Enabled = False
        Me.txtSequencial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSequencial.Location = New System.Drawing.Point(135, 116)
        Me.txtSequencial.MaxLength = 0
        Me.txtSequencial.Name = "txtSequencial"
        Me.txtSequencial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSequencial.Size = New System.Drawing.Size(57, 20)
        Me.txtSequencial.TabIndex = 78
        Me.txtSequencial.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSequencial
        '
        Me.lblSequencial.AutoSize = True
        Me.lblSequencial.BackColor = System.Drawing.SystemColors.Control
        Me.lblSequencial.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSequencial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSequencial.Location = New System.Drawing.Point(34, 119)
        Me.lblSequencial.Name = "lblSequencial"
        Me.lblSequencial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSequencial.Size = New System.Drawing.Size(95, 13)
        Me.lblSequencial.TabIndex = 77
        Me.lblSequencial.Text = "Último Sequencial:"
        '
        'frmEnviaBcosCanceladas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(381, 210)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtSequencial)
        Me.Controls.Add(Me.lblSequencial)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.cbSalvarArq)
        Me.Controls.Add(Me.cbxBanco)
        Me.Controls.Add(Me.txtDir)
        Me.Controls.Add(Me.lblBanco)
        Me.Controls.Add(Me.lblArquivo)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.txtConta)
        Me.Controls.Add(Me.txtLivro)
        Me.Controls.Add(Me.txtZona)
        Me.Controls.Add(Me.txtMesAno)
        Me.Controls.Add(Me.cbProcessar)
        Me.Controls.Add(Me.chkTrans)
        Me.Controls.Add(Me.lblZlc)
        Me.Controls.Add(Me.lblMesAno)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEnviaBcosCanceladas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Formulário de Envio de Remessa para Cancelar os Títulos"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtMesAno As System.Windows.Forms.TextBox
    Public WithEvents cbProcessar As System.Windows.Forms.Button
    Public WithEvents chkTrans As System.Windows.Forms.CheckBox
    Public WithEvents lblZlc As System.Windows.Forms.Label
    Public WithEvents lblMesAno As System.Windows.Forms.Label
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cbSalvarArq As System.Windows.Forms.Button
    Public WithEvents cbxBanco As System.Windows.Forms.ComboBox
    Public WithEvents txtDir As System.Windows.Forms.TextBox
    Public WithEvents lblBanco As System.Windows.Forms.Label
    Public WithEvents lblArquivo As System.Windows.Forms.Label
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents txtSequencial As System.Windows.Forms.TextBox
    Public WithEvents lblSequencial As System.Windows.Forms.Label
    Friend WithEvents fbdBanco As System.Windows.Forms.FolderBrowserDialog
End Class
