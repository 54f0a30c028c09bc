<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelMovimentacaoMicrogeracao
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkporrota = New System.Windows.Forms.CheckBox()
        Me.chktodas = New System.Windows.Forms.CheckBox()
        Me.LVRota = New System.Windows.Forms.ListView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chk_grupob = New System.Windows.Forms.CheckBox()
        Me.chk_grupoa = New System.Windows.Forms.CheckBox()
        Me.cb_Classe = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMesAnoAte = New System.Windows.Forms.TextBox()
        Me.txtMesAno = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.lblZlc = New System.Windows.Forms.Label()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdfechar = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkporrota)
        Me.GroupBox1.Controls.Add(Me.chktodas)
        Me.GroupBox1.Controls.Add(Me.LVRota)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.chk_grupob)
        Me.GroupBox1.Controls.Add(Me.chk_grupoa)
        Me.GroupBox1.Controls.Add(Me.cb_Classe)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtMesAnoAte)
        Me.GroupBox1.Controls.Add(Me.txtMesAno)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtZona)
        Me.GroupBox1.Controls.Add(Me.txtLivro)
        Me.GroupBox1.Controls.Add(Me.txtConta)
        Me.GroupBox1.Controls.Add(Me.lblZlc)
        Me.GroupBox1.Controls.Add(Me.cmdImprimir)
        Me.GroupBox1.Controls.Add(Me.cmdfechar)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(393, 271)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filtro"
        '
        'chkporrota
        '
        Me.chkporrota.AutoSize = True
        Me.chkporrota.Location = New System.Drawing.Point(251, 67)
        Me.chkporrota.Name = "chkporrota"
        Me.chkporrota.Size = New System.Drawing.Size(68, 17)
        Me.chkporrota.TabIndex = 81
        Me.chkporrota.Text = "Por Rota"
        Me.chkporrota.UseVisualStyleBackColor = True
        '
        'chktodas
        '
        Me.chktodas.AutoSize = True
        Me.chktodas.Location = New System.Drawing.Point(8, 208)
        Me.chktodas.Name = "chktodas"
        Me.chktodas.Size = New System.Drawing.Size(145, 17)
        Me.chktodas.TabIndex = 80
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
        Me.LVRota.Location = New System.Drawing.Point(6, 115)
        Me.LVRota.Name = "LVRota"
        Me.LVRota.Size = New System.Drawing.Size(383, 87)
        Me.LVRota.TabIndex = 78
        Me.LVRota.TabStop = False
        Me.LVRota.UseCompatibleStateImageBehavior = False
        Me.LVRota.View = System.Windows.Forms.View.List
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(97, 13)
        Me.Label3.TabIndex = 79
        Me.Label3.Text = "Selecione as rotas:"
        '
        'chk_grupob
        '
        Me.chk_grupob.AutoSize = True
        Me.chk_grupob.Checked = True
        Me.chk_grupob.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_grupob.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_grupob.Location = New System.Drawing.Point(99, 67)
        Me.chk_grupob.Name = "chk_grupob"
        Me.chk_grupob.Size = New System.Drawing.Size(72, 17)
        Me.chk_grupob.TabIndex = 77
        Me.chk_grupob.Text = "Grupo B"
        Me.chk_grupob.UseVisualStyleBackColor = True
        '
        'chk_grupoa
        '
        Me.chk_grupoa.AutoSize = True
        Me.chk_grupoa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_grupoa.Location = New System.Drawing.Point(12, 67)
        Me.chk_grupoa.Name = "chk_grupoa"
        Me.chk_grupoa.Size = New System.Drawing.Size(72, 17)
        Me.chk_grupoa.TabIndex = 76
        Me.chk_grupoa.Text = "Grupo A"
        Me.chk_grupoa.UseVisualStyleBackColor = True
        '
        'cb_Classe
        '
        Me.cb_Classe.AutoSize = True
        Me.cb_Classe.Location = New System.Drawing.Point(251, 14)
        Me.cb_Classe.Name = "cb_Classe"
        Me.cb_Classe.Size = New System.Drawing.Size(57, 17)
        Me.cb_Classe.TabIndex = 75
        Me.cb_Classe.Text = "Classe"
        Me.cb_Classe.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(179, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "Até"
        '
        'txtMesAnoAte
        '
        Me.txtMesAnoAte.AcceptsReturn = True
        Me.txtMesAnoAte.BackColor = System.Drawing.SystemColors.Window
        Me.txtMesAnoAte.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMesAnoAte.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAnoAte.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMesAnoAte.Location = New System.Drawing.Point(212, 40)
        Me.txtMesAnoAte.MaxLength = 7
        Me.txtMesAnoAte.Name = "txtMesAnoAte"
        Me.txtMesAnoAte.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMesAnoAte.Size = New System.Drawing.Size(96, 21)
        Me.txtMesAnoAte.TabIndex = 7
        Me.txtMesAnoAte.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMesAno
        '
        Me.txtMesAno.AcceptsReturn = True
        Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
        Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMesAno.Location = New System.Drawing.Point(77, 40)
        Me.txtMesAno.MaxLength = 7
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMesAno.Size = New System.Drawing.Size(96, 21)
        Me.txtMesAno.TabIndex = 6
        Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(9, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "Mês/Ano:"
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(77, 14)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(38, 20)
        Me.txtZona.TabIndex = 1
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(118, 14)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(29, 20)
        Me.txtLivro.TabIndex = 2
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(149, 14)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(57, 20)
        Me.txtConta.TabIndex = 3
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblZlc
        '
        Me.lblZlc.BackColor = System.Drawing.SystemColors.Control
        Me.lblZlc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblZlc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZlc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZlc.Location = New System.Drawing.Point(19, 16)
        Me.lblZlc.Name = "lblZlc"
        Me.lblZlc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZlc.Size = New System.Drawing.Size(52, 18)
        Me.lblZlc.TabIndex = 0
        Me.lblZlc.Text = "Z.L.C.:"
        '
        'cmdImprimir
        '
        Me.cmdImprimir.Location = New System.Drawing.Point(306, 208)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(81, 23)
        Me.cmdImprimir.TabIndex = 8
        Me.cmdImprimir.Text = "Imprimir"
        Me.cmdImprimir.UseVisualStyleBackColor = True
        '
        'cmdfechar
        '
        Me.cmdfechar.Location = New System.Drawing.Point(306, 237)
        Me.cmdfechar.Name = "cmdfechar"
        Me.cmdfechar.Size = New System.Drawing.Size(81, 23)
        Me.cmdfechar.TabIndex = 9
        Me.cmdfechar.Text = "Fechar"
        Me.cmdfechar.UseVisualStyleBackColor = True
        '
        'frmRelMovimentacaoMicrogeracao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(411, 295)
        Me.Controls.Add(Me.GroupBox1)
        Me.KeyPreview = True
        Me.Name = "frmRelMovimentacaoMicrogeracao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório de Movimentação de Microgeração"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdfechar As System.Windows.Forms.Button
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    Public WithEvents lblZlc As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtMesAnoAte As System.Windows.Forms.TextBox
    Public WithEvents txtMesAno As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cb_Classe As System.Windows.Forms.CheckBox
    Friend WithEvents chk_grupob As System.Windows.Forms.CheckBox
    Friend WithEvents chk_grupoa As System.Windows.Forms.CheckBox
    Friend WithEvents chktodas As System.Windows.Forms.CheckBox
    Public WithEvents LVRota As System.Windows.Forms.ListView
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkporrota As System.Windows.Forms.CheckBox
End Class
