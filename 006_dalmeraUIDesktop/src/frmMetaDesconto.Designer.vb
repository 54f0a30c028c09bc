<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMetaDesconto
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.ProgressBarF = New System.Windows.Forms.ProgressBar()
        Me.lblPrecF = New System.Windows.Forms.Label()
        Me.lblInfoF = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.dtpFaturas = New System.Windows.Forms.DateTimePicker()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cmdProcessar = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.ProgressBar)
        Me.Panel1.Controls.Add(Me.lblPerc)
        Me.Panel1.Controls.Add(Me.lblInfo)
        Me.Panel1.Controls.Add(Me.ProgressBarF)
        Me.Panel1.Controls.Add(Me.lblPrecF)
        Me.Panel1.Controls.Add(Me.lblInfoF)
        Me.Panel1.Location = New System.Drawing.Point(10, 126)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(279, 135)
        Me.Panel1.TabIndex = 43
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(11, 43)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(218, 17)
        Me.ProgressBar.TabIndex = 47
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(232, 43)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(44, 17)
        Me.lblPerc.TabIndex = 48
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(11, 20)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(265, 20)
        Me.lblInfo.TabIndex = 46
        '
        'ProgressBarF
        '
        Me.ProgressBarF.Location = New System.Drawing.Point(11, 102)
        Me.ProgressBarF.Name = "ProgressBarF"
        Me.ProgressBarF.Size = New System.Drawing.Size(218, 17)
        Me.ProgressBarF.TabIndex = 44
        '
        'lblPrecF
        '
        Me.lblPrecF.BackColor = System.Drawing.Color.Transparent
        Me.lblPrecF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrecF.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrecF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrecF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPrecF.Location = New System.Drawing.Point(232, 102)
        Me.lblPrecF.Name = "lblPrecF"
        Me.lblPrecF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrecF.Size = New System.Drawing.Size(44, 17)
        Me.lblPrecF.TabIndex = 45
        Me.lblPrecF.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfoF
        '
        Me.lblInfoF.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfoF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfoF.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfoF.Location = New System.Drawing.Point(11, 79)
        Me.lblInfoF.Name = "lblInfoF"
        Me.lblInfoF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoF.Size = New System.Drawing.Size(265, 20)
        Me.lblInfoF.TabIndex = 43
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.dtpFaturas)
        Me.Panel2.Controls.Add(Me.lblMesAno)
        Me.Panel2.Controls.Add(Me.cmdFechar)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.cmdProcessar)
        Me.Panel2.Location = New System.Drawing.Point(12, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(277, 98)
        Me.Panel2.TabIndex = 44
        '
        'dtpFaturas
        '
        Me.dtpFaturas.Location = New System.Drawing.Point(89, 17)
        Me.dtpFaturas.Name = "dtpFaturas"
        Me.dtpFaturas.Size = New System.Drawing.Size(159, 20)
        Me.dtpFaturas.TabIndex = 42
        '
        'lblMesAno
        '
        Me.lblMesAno.AutoSize = True
        Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMesAno.Location = New System.Drawing.Point(29, 20)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMesAno.Size = New System.Drawing.Size(54, 13)
        Me.lblMesAno.TabIndex = 41
        Me.lblMesAno.Text = "Mês/Ano:"
        '
        'cmdFechar
        '
        Me.cmdFechar.Location = New System.Drawing.Point(183, 54)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.Size = New System.Drawing.Size(66, 23)
        Me.cmdFechar.TabIndex = 40
        Me.cmdFechar.Text = "Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(111, 54)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(66, 23)
        Me.Button2.TabIndex = 39
        Me.Button2.Text = "Imprimir"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmdProcessar
        '
        Me.cmdProcessar.Location = New System.Drawing.Point(32, 54)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.Size = New System.Drawing.Size(73, 23)
        Me.cmdProcessar.TabIndex = 38
        Me.cmdProcessar.Text = "Processa"
        Me.cmdProcessar.UseVisualStyleBackColor = True
        '
        'frmMetaDesconto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(301, 270)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMetaDesconto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Proc. Meta de Redução Mensal"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents ProgressBarF As System.Windows.Forms.ProgressBar
    Public WithEvents lblPrecF As System.Windows.Forms.Label
    Public WithEvents lblInfoF As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dtpFaturas As System.Windows.Forms.DateTimePicker
    Public WithEvents lblMesAno As System.Windows.Forms.Label
    Friend WithEvents cmdFechar As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdProcessar As System.Windows.Forms.Button
End Class
