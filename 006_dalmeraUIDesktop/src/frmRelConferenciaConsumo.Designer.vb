<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelConferenciaConsumo
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtMesAno = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRota = New System.Windows.Forms.TextBox()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdfechar = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdbMenor = New System.Windows.Forms.RadioButton()
        Me.rdbMaior = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.txtMesAno)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtRota)
        Me.GroupBox1.Controls.Add(Me._lblAux_0)
        Me.GroupBox1.Controls.Add(Me.cmdImprimir)
        Me.GroupBox1.Controls.Add(Me.cmdfechar)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(413, 130)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filtro"
        '
        'txtMesAno
        '
        Me.txtMesAno.AcceptsReturn = True
        Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
        Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMesAno.Enabled = False
        Me.txtMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMesAno.Location = New System.Drawing.Point(187, 26)
        Me.txtMesAno.MaxLength = 7
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMesAno.Size = New System.Drawing.Size(96, 21)
        Me.txtMesAno.TabIndex = 70
        Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(114, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 69
        Me.Label1.Text = "Mês/Ano:"
        '
        'txtRota
        '
        Me.txtRota.AcceptsReturn = True
        Me.txtRota.BackColor = System.Drawing.SystemColors.Window
        Me.txtRota.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRota.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRota.Location = New System.Drawing.Point(57, 26)
        Me.txtRota.MaxLength = 7
        Me.txtRota.Name = "txtRota"
        Me.txtRota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRota.Size = New System.Drawing.Size(38, 21)
        Me.txtRota.TabIndex = 1
        Me.txtRota.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_0.Location = New System.Drawing.Point(10, 29)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(34, 13)
        Me._lblAux_0.TabIndex = 62
        Me._lblAux_0.Text = "Rota"
        '
        'cmdImprimir
        '
        Me.cmdImprimir.Location = New System.Drawing.Point(302, 21)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(81, 21)
        Me.cmdImprimir.TabIndex = 14
        Me.cmdImprimir.Text = "Imprimir"
        Me.cmdImprimir.UseVisualStyleBackColor = True
        '
        'cmdfechar
        '
        Me.cmdfechar.Location = New System.Drawing.Point(302, 44)
        Me.cmdfechar.Name = "cmdfechar"
        Me.cmdfechar.Size = New System.Drawing.Size(81, 21)
        Me.cmdfechar.TabIndex = 15
        Me.cmdfechar.Text = "Fechar"
        Me.cmdfechar.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdbMaior)
        Me.GroupBox2.Controls.Add(Me.rdbMenor)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 53)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(146, 71)
        Me.GroupBox2.TabIndex = 71
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Ordem"
        '
        'rdbMenor
        '
        Me.rdbMenor.AutoSize = True
        Me.rdbMenor.Checked = True
        Me.rdbMenor.Location = New System.Drawing.Point(30, 20)
        Me.rdbMenor.Name = "rdbMenor"
        Me.rdbMenor.Size = New System.Drawing.Size(102, 17)
        Me.rdbMenor.TabIndex = 0
        Me.rdbMenor.TabStop = True
        Me.rdbMenor.Text = "Menor Consumo"
        Me.rdbMenor.UseVisualStyleBackColor = True
        '
        'rdbMaior
        '
        Me.rdbMaior.AutoSize = True
        Me.rdbMaior.Location = New System.Drawing.Point(30, 48)
        Me.rdbMaior.Name = "rdbMaior"
        Me.rdbMaior.Size = New System.Drawing.Size(100, 17)
        Me.rdbMaior.TabIndex = 1
        Me.rdbMaior.TabStop = True
        Me.rdbMaior.Text = "Maior Comsumo"
        Me.rdbMaior.UseVisualStyleBackColor = True
        '
        'frmRelConferenciaConsumo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(448, 146)
        Me.Controls.Add(Me.GroupBox1)
        Me.KeyPreview = True
        Me.Name = "frmRelConferenciaConsumo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório de Conferencia de Consumo"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cmdfechar As Button
    Friend WithEvents cmdImprimir As Button
    Public WithEvents txtRota As TextBox
    Public WithEvents _lblAux_0 As Label
    Public WithEvents txtMesAno As TextBox
    Public WithEvents Label1 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents rdbMaior As RadioButton
    Friend WithEvents rdbMenor As RadioButton
End Class
