<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelLeituraMensal
	Inherits System.Windows.Forms.Form

	'Descartar substituições de formulário para limpar a lista de componentes.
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

	'Exigido pelo Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.  
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboMesAno = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdbAnalitico = New System.Windows.Forms.RadioButton()
        Me.rdbSintetico = New System.Windows.Forms.RadioButton()
        Me.txtRota = New System.Windows.Forms.TextBox()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.lblZlc = New System.Windows.Forms.Label()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdfechar = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboMesAno)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.txtRota)
        Me.GroupBox1.Controls.Add(Me._lblAux_0)
        Me.GroupBox1.Controls.Add(Me.txtZona)
        Me.GroupBox1.Controls.Add(Me.txtLivro)
        Me.GroupBox1.Controls.Add(Me.txtConta)
        Me.GroupBox1.Controls.Add(Me.lblZlc)
        Me.GroupBox1.Controls.Add(Me.cmdImprimir)
        Me.GroupBox1.Controls.Add(Me.cmdfechar)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 15)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(539, 165)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filtro"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(9, 36)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(71, 17)
        Me.Label1.TabIndex = 68
        Me.Label1.Text = "Mês/Ano"
        '
        'cboMesAno
        '
        Me.cboMesAno.FormattingEnabled = True
        Me.cboMesAno.Location = New System.Drawing.Point(87, 34)
        Me.cboMesAno.Name = "cboMesAno"
        Me.cboMesAno.Size = New System.Drawing.Size(121, 24)
        Me.cboMesAno.TabIndex = 67
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdbAnalitico)
        Me.GroupBox2.Controls.Add(Me.rdbSintetico)
        Me.GroupBox2.Location = New System.Drawing.Point(253, 22)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(142, 96)
        Me.GroupBox2.TabIndex = 66
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Tipo de Relatório"
        '
        'rdbAnalitico
        '
        Me.rdbAnalitico.AutoSize = True
        Me.rdbAnalitico.Location = New System.Drawing.Point(19, 59)
        Me.rdbAnalitico.Name = "rdbAnalitico"
        Me.rdbAnalitico.Size = New System.Drawing.Size(82, 21)
        Me.rdbAnalitico.TabIndex = 1
        Me.rdbAnalitico.TabStop = True
        Me.rdbAnalitico.Text = "Analítico"
        Me.rdbAnalitico.UseVisualStyleBackColor = True
        '
        'rdbSintetico
        '
        Me.rdbSintetico.AutoSize = True
        Me.rdbSintetico.Checked = True
        Me.rdbSintetico.Location = New System.Drawing.Point(19, 23)
        Me.rdbSintetico.Name = "rdbSintetico"
        Me.rdbSintetico.Size = New System.Drawing.Size(83, 21)
        Me.rdbSintetico.TabIndex = 0
        Me.rdbSintetico.TabStop = True
        Me.rdbSintetico.Text = "Sintético"
        Me.rdbSintetico.UseVisualStyleBackColor = True
        '
        'txtRota
        '
        Me.txtRota.AcceptsReturn = True
        Me.txtRota.BackColor = System.Drawing.SystemColors.Window
        Me.txtRota.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRota.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRota.Location = New System.Drawing.Point(71, 81)
        Me.txtRota.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRota.MaxLength = 7
        Me.txtRota.Name = "txtRota"
        Me.txtRota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRota.Size = New System.Drawing.Size(49, 24)
        Me.txtRota.TabIndex = 63
        Me.txtRota.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_0.Location = New System.Drawing.Point(8, 85)
        Me._lblAux_0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(41, 17)
        Me._lblAux_0.TabIndex = 64
        Me._lblAux_0.Text = "Rota"
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(70, 121)
        Me.txtZona.Margin = New System.Windows.Forms.Padding(4)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(49, 22)
        Me.txtZona.TabIndex = 29
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(125, 121)
        Me.txtLivro.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(37, 22)
        Me.txtLivro.TabIndex = 30
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(166, 121)
        Me.txtConta.Margin = New System.Windows.Forms.Padding(4)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(75, 22)
        Me.txtConta.TabIndex = 31
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblZlc
        '
        Me.lblZlc.BackColor = System.Drawing.SystemColors.Control
        Me.lblZlc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblZlc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZlc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZlc.Location = New System.Drawing.Point(9, 124)
        Me.lblZlc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblZlc.Name = "lblZlc"
        Me.lblZlc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZlc.Size = New System.Drawing.Size(55, 22)
        Me.lblZlc.TabIndex = 32
        Me.lblZlc.Text = "Z.L.C:"
        '
        'cmdImprimir
        '
        Me.cmdImprimir.Location = New System.Drawing.Point(413, 36)
        Me.cmdImprimir.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(108, 26)
        Me.cmdImprimir.TabIndex = 14
        Me.cmdImprimir.Text = "Imprimir"
        Me.cmdImprimir.UseVisualStyleBackColor = True
        '
        'cmdfechar
        '
        Me.cmdfechar.Location = New System.Drawing.Point(413, 84)
        Me.cmdfechar.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdfechar.Name = "cmdfechar"
        Me.cmdfechar.Size = New System.Drawing.Size(108, 26)
        Me.cmdfechar.TabIndex = 15
        Me.cmdfechar.Text = "Fechar"
        Me.cmdfechar.UseVisualStyleBackColor = True
        '
        'frmRelLeituraMensal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(567, 189)
        Me.Controls.Add(Me.GroupBox1)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmRelLeituraMensal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório de Data de Leitura"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdfechar As System.Windows.Forms.Button
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    Public WithEvents lblZlc As System.Windows.Forms.Label
    Public WithEvents txtRota As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbAnalitico As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSintetico As System.Windows.Forms.RadioButton
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboMesAno As System.Windows.Forms.ComboBox
End Class
