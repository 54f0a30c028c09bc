<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelUCSemFatura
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
        Me.txtRota = New System.Windows.Forms.TextBox()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdfechar = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.bgConsultaUCs = New System.ComponentModel.BackgroundWorker()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtRota)
        Me.GroupBox1.Controls.Add(Me._lblAux_0)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 66)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Relação de UC's sem Faturamento e Leitura"
        '
        'txtRota
        '
        Me.txtRota.AcceptsReturn = True
        Me.txtRota.BackColor = System.Drawing.SystemColors.Window
        Me.txtRota.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRota.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRota.Location = New System.Drawing.Point(51, 33)
        Me.txtRota.MaxLength = 7
        Me.txtRota.Name = "txtRota"
        Me.txtRota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRota.Size = New System.Drawing.Size(77, 21)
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
        Me._lblAux_0.Location = New System.Drawing.Point(11, 36)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(34, 13)
        Me._lblAux_0.TabIndex = 62
        Me._lblAux_0.Text = "Rota"
        '
        'cmdImprimir
        '
        Me.cmdImprimir.Location = New System.Drawing.Point(80, 84)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(81, 21)
        Me.cmdImprimir.TabIndex = 14
        Me.cmdImprimir.Text = "Imprimir"
        Me.cmdImprimir.UseVisualStyleBackColor = True
        '
        'cmdfechar
        '
        Me.cmdfechar.Location = New System.Drawing.Point(167, 84)
        Me.cmdfechar.Name = "cmdfechar"
        Me.cmdfechar.Size = New System.Drawing.Size(81, 21)
        Me.cmdfechar.TabIndex = 15
        Me.cmdfechar.Text = "Fechar"
        Me.cmdfechar.UseVisualStyleBackColor = True
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ProgressBar.Location = New System.Drawing.Point(12, 145)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(189, 17)
        Me.ProgressBar.TabIndex = 57
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(12, 123)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(235, 19)
        Me.lblInfo.TabIndex = 56
        '
        'lblPerc
        '
        Me.lblPerc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(202, 145)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(44, 17)
        Me.lblPerc.TabIndex = 58
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'bgConsultaUCs
        '
        Me.bgConsultaUCs.WorkerSupportsCancellation = True
        '
        'frmRelUCSemFatura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(258, 169)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.cmdfechar)
        Me.Controls.Add(Me.GroupBox1)
        Me.KeyPreview = True
        Me.Name = "frmRelUCSemFatura"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório UC's sem Leitura/Fatura"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdfechar As System.Windows.Forms.Button
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents txtRota As TextBox
    Public WithEvents _lblAux_0 As Label
    Public WithEvents ProgressBar As ProgressBar
    Public WithEvents lblInfo As Label
    Public WithEvents lblPerc As Label
    Friend WithEvents bgConsultaUCs As System.ComponentModel.BackgroundWorker
End Class
