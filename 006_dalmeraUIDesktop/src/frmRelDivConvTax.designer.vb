<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelDivConvTax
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelDivConvTax))
        Me.cmdGerar = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbOpcoes = New System.Windows.Forms.ComboBox()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpIni = New System.Windows.Forms.DateTimePicker()
        Me.dtpFim = New System.Windows.Forms.DateTimePicker()
        Me.chkporrota = New System.Windows.Forms.CheckBox()
        Me.chktodas = New System.Windows.Forms.CheckBox()
        Me.LVRota = New System.Windows.Forms.ListView()
        Me.chk_grupob = New System.Windows.Forms.CheckBox()
        Me.chk_grupoa = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.lblZlc = New System.Windows.Forms.Label()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.txtArquivo = New System.Windows.Forms.TextBox()
        Me.cmdArquivo = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdExporta = New System.Windows.Forms.Button()
        Me.fbdTsee = New System.Windows.Forms.FolderBrowserDialog()
        Me.dialArqOpen = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdGerar
        '
        Me.cmdGerar.Location = New System.Drawing.Point(223, 360)
        Me.cmdGerar.Name = "cmdGerar"
        Me.cmdGerar.Size = New System.Drawing.Size(77, 29)
        Me.cmdGerar.TabIndex = 0
        Me.cmdGerar.Text = "Gerar"
        Me.cmdGerar.UseVisualStyleBackColor = True
        '
        'cmdFechar
        '
        Me.cmdFechar.Location = New System.Drawing.Point(393, 360)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.Size = New System.Drawing.Size(77, 29)
        Me.cmdFechar.TabIndex = 1
        Me.cmdFechar.Text = "Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cmbOpcoes)
        Me.GroupBox1.Controls.Add(Me.cmbTipo)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.dtpIni)
        Me.GroupBox1.Controls.Add(Me.dtpFim)
        Me.GroupBox1.Controls.Add(Me.chkporrota)
        Me.GroupBox1.Controls.Add(Me.chktodas)
        Me.GroupBox1.Controls.Add(Me.LVRota)
        Me.GroupBox1.Controls.Add(Me.chk_grupob)
        Me.GroupBox1.Controls.Add(Me.chk_grupoa)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtZona)
        Me.GroupBox1.Controls.Add(Me.txtLivro)
        Me.GroupBox1.Controls.Add(Me.txtConta)
        Me.GroupBox1.Controls.Add(Me.lblZlc)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(458, 260)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filtro"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(2, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 100
        Me.Label4.Text = "Cadastros:"
        '
        'cmbOpcoes
        '
        Me.cmbOpcoes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpcoes.FormattingEnabled = True
        Me.cmbOpcoes.Items.AddRange(New Object() {"Todos", "Cadastro", "Alterado", "Removido", "Cancelado"})
        Me.cmbOpcoes.Location = New System.Drawing.Point(71, 89)
        Me.cmbOpcoes.Name = "cmbOpcoes"
        Me.cmbOpcoes.Size = New System.Drawing.Size(217, 21)
        Me.cmbOpcoes.TabIndex = 99
        '
        'cmbTipo
        '
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Items.AddRange(New Object() {"Todos", "Convênios", "Diversos", "Taxas", "Parcelamento", "Multa e Juros"})
        Me.cmbTipo.Location = New System.Drawing.Point(71, 62)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(217, 21)
        Me.cmbTipo.TabIndex = 98
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(2, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 97
        Me.Label3.Text = "Tipo:"
        '
        'dtpIni
        '
        Me.dtpIni.CustomFormat = "dd/MM/yyyy"
        Me.dtpIni.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpIni.Location = New System.Drawing.Point(71, 36)
        Me.dtpIni.Name = "dtpIni"
        Me.dtpIni.Size = New System.Drawing.Size(89, 20)
        Me.dtpIni.TabIndex = 95
        '
        'dtpFim
        '
        Me.dtpFim.CustomFormat = "dd/MM/yyyy"
        Me.dtpFim.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFim.Location = New System.Drawing.Point(199, 36)
        Me.dtpFim.Name = "dtpFim"
        Me.dtpFim.Size = New System.Drawing.Size(89, 20)
        Me.dtpFim.TabIndex = 96
        '
        'chkporrota
        '
        Me.chkporrota.AutoSize = True
        Me.chkporrota.Location = New System.Drawing.Point(199, 126)
        Me.chkporrota.Name = "chkporrota"
        Me.chkporrota.Size = New System.Drawing.Size(68, 17)
        Me.chkporrota.TabIndex = 94
        Me.chkporrota.Text = "Por Rota"
        Me.chkporrota.UseVisualStyleBackColor = True
        '
        'chktodas
        '
        Me.chktodas.AutoSize = True
        Me.chktodas.Location = New System.Drawing.Point(6, 244)
        Me.chktodas.Name = "chktodas"
        Me.chktodas.Size = New System.Drawing.Size(145, 17)
        Me.chktodas.TabIndex = 93
        Me.chktodas.Text = "Selecionar todas as rotas"
        Me.chktodas.UseVisualStyleBackColor = True
        '
        'LVRota
        '
        Me.LVRota.BackColor = System.Drawing.SystemColors.Window
        Me.LVRota.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LVRota.CheckBoxes = True
        Me.LVRota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LVRota.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LVRota.HideSelection = False
        Me.LVRota.LabelEdit = True
        Me.LVRota.LabelWrap = False
        Me.LVRota.Location = New System.Drawing.Point(6, 149)
        Me.LVRota.Name = "LVRota"
        Me.LVRota.Size = New System.Drawing.Size(441, 89)
        Me.LVRota.TabIndex = 92
        Me.LVRota.TabStop = False
        Me.LVRota.UseCompatibleStateImageBehavior = False
        Me.LVRota.View = System.Windows.Forms.View.List
        '
        'chk_grupob
        '
        Me.chk_grupob.AutoSize = True
        Me.chk_grupob.Checked = True
        Me.chk_grupob.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_grupob.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_grupob.Location = New System.Drawing.Point(88, 126)
        Me.chk_grupob.Name = "chk_grupob"
        Me.chk_grupob.Size = New System.Drawing.Size(72, 17)
        Me.chk_grupob.TabIndex = 91
        Me.chk_grupob.Text = "Grupo B"
        Me.chk_grupob.UseVisualStyleBackColor = True
        '
        'chk_grupoa
        '
        Me.chk_grupoa.AutoSize = True
        Me.chk_grupoa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_grupoa.Location = New System.Drawing.Point(8, 126)
        Me.chk_grupoa.Name = "chk_grupoa"
        Me.chk_grupoa.Size = New System.Drawing.Size(72, 17)
        Me.chk_grupoa.TabIndex = 90
        Me.chk_grupoa.Text = "Grupo A"
        Me.chk_grupoa.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(166, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 89
        Me.Label2.Text = "Até"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(2, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 88
        Me.Label1.Text = "Período:"
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(71, 13)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(38, 20)
        Me.txtZona.TabIndex = 83
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(112, 13)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(29, 20)
        Me.txtLivro.TabIndex = 84
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(143, 13)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(57, 20)
        Me.txtConta.TabIndex = 85
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblZlc
        '
        Me.lblZlc.BackColor = System.Drawing.SystemColors.Control
        Me.lblZlc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblZlc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZlc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZlc.Location = New System.Drawing.Point(2, 16)
        Me.lblZlc.Name = "lblZlc"
        Me.lblZlc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZlc.Size = New System.Drawing.Size(52, 18)
        Me.lblZlc.TabIndex = 82
        Me.lblZlc.Text = "Z.L.C.:"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(12, 299)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(405, 17)
        Me.ProgressBar.TabIndex = 102
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(12, 283)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(457, 17)
        Me.lblInfo.TabIndex = 101
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(414, 299)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(55, 17)
        Me.lblPerc.TabIndex = 103
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(83, 322)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(385, 20)
        Me.txtArquivo.TabIndex = 106
        Me.txtArquivo.TabStop = False
        '
        'cmdArquivo
        '
        Me.cmdArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArquivo.Image = CType(resources.GetObject("cmdArquivo.Image"), System.Drawing.Image)
        Me.cmdArquivo.Location = New System.Drawing.Point(55, 318)
        Me.cmdArquivo.Name = "cmdArquivo"
        Me.cmdArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArquivo.Size = New System.Drawing.Size(28, 25)
        Me.cmdArquivo.TabIndex = 105
        Me.cmdArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdArquivo.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(12, 325)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 104
        Me.Label5.Text = "Arquivo:"
        '
        'cmdExporta
        '
        Me.cmdExporta.Location = New System.Drawing.Point(310, 360)
        Me.cmdExporta.Name = "cmdExporta"
        Me.cmdExporta.Size = New System.Drawing.Size(77, 29)
        Me.cmdExporta.TabIndex = 107
        Me.cmdExporta.Text = "Exportação"
        Me.cmdExporta.UseVisualStyleBackColor = True
        '
        'frmRelDivConvTax
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 401)
        Me.Controls.Add(Me.cmdExporta)
        Me.Controls.Add(Me.txtArquivo)
        Me.Controls.Add(Me.cmdArquivo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdGerar)
        Me.Name = "frmRelDivConvTax"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório Convênio, Diversos, Taxas, Parcelamento , Multa e Juros."
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdGerar As System.Windows.Forms.Button
    Friend WithEvents cmdFechar As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkporrota As System.Windows.Forms.CheckBox
    Friend WithEvents chktodas As System.Windows.Forms.CheckBox
    Public WithEvents LVRota As System.Windows.Forms.ListView
    Friend WithEvents chk_grupob As System.Windows.Forms.CheckBox
    Friend WithEvents chk_grupoa As System.Windows.Forms.CheckBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    Public WithEvents lblZlc As System.Windows.Forms.Label
    Public WithEvents dtpIni As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpFim As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbOpcoes As System.Windows.Forms.ComboBox
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents txtArquivo As System.Windows.Forms.TextBox
    Public WithEvents cmdArquivo As System.Windows.Forms.Button
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdExporta As System.Windows.Forms.Button
    Friend WithEvents fbdTsee As System.Windows.Forms.FolderBrowserDialog
    Public WithEvents dialArqOpen As System.Windows.Forms.OpenFileDialog
End Class
