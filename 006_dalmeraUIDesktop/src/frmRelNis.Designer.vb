<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelNis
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
    Public WithEvents opbUcTodos As System.Windows.Forms.RadioButton
    Public WithEvents opbUcCpfDiferente As System.Windows.Forms.RadioButton
    Public WithEvents opbUcCpfIgual As System.Windows.Forms.RadioButton
    Public WithEvents fmeFiltroUc As System.Windows.Forms.GroupBox
    Public WithEvents opbNisDesativados As System.Windows.Forms.RadioButton
    Public WithEvents opbNisAtivos As System.Windows.Forms.RadioButton
    Public WithEvents opbNisTodos As System.Windows.Forms.RadioButton
    Public WithEvents fmeFiltroNis As System.Windows.Forms.GroupBox
    Public WithEvents opbOrdemNomeNis As System.Windows.Forms.RadioButton
    Public WithEvents opbOrdemZLC As System.Windows.Forms.RadioButton
    Public WithEvents opbOrdemNis As System.Windows.Forms.RadioButton
    Public WithEvents opbOrdemCpf As System.Windows.Forms.RadioButton
    Public WithEvents fmeOrdem As System.Windows.Forms.GroupBox
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.fmeFiltroUc = New System.Windows.Forms.GroupBox
        Me.opbUcTodos = New System.Windows.Forms.RadioButton
        Me.opbUcCpfDiferente = New System.Windows.Forms.RadioButton
        Me.opbUcCpfIgual = New System.Windows.Forms.RadioButton
        Me.fmeFiltroNis = New System.Windows.Forms.GroupBox
        Me.opbNisDesativados = New System.Windows.Forms.RadioButton
        Me.opbNisAtivos = New System.Windows.Forms.RadioButton
        Me.opbNisTodos = New System.Windows.Forms.RadioButton
        Me.fmeOrdem = New System.Windows.Forms.GroupBox
        Me.opbOrdemNomeNis = New System.Windows.Forms.RadioButton
        Me.opbOrdemZLC = New System.Windows.Forms.RadioButton
        Me.opbOrdemNis = New System.Windows.Forms.RadioButton
        Me.opbOrdemCpf = New System.Windows.Forms.RadioButton
        Me.cmdImprimir = New System.Windows.Forms.Button
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.lblPerc = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.fmeFiltroUc.SuspendLayout()
        Me.fmeFiltroNis.SuspendLayout()
        Me.fmeOrdem.SuspendLayout()
        Me.SuspendLayout()
        '
        'fmeFiltroUc
        '
        Me.fmeFiltroUc.BackColor = System.Drawing.SystemColors.Control
        Me.fmeFiltroUc.Controls.Add(Me.opbUcTodos)
        Me.fmeFiltroUc.Controls.Add(Me.opbUcCpfDiferente)
        Me.fmeFiltroUc.Controls.Add(Me.opbUcCpfIgual)
        Me.fmeFiltroUc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeFiltroUc.Location = New System.Drawing.Point(96, 2)
        Me.fmeFiltroUc.Name = "fmeFiltroUc"
        Me.fmeFiltroUc.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeFiltroUc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeFiltroUc.Size = New System.Drawing.Size(94, 80)
        Me.fmeFiltroUc.TabIndex = 4
        Me.fmeFiltroUc.TabStop = False
        Me.fmeFiltroUc.Text = "Filtro Unidade"
        '
        'opbUcTodos
        '
        Me.opbUcTodos.BackColor = System.Drawing.SystemColors.Control
        Me.opbUcTodos.Checked = True
        Me.opbUcTodos.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbUcTodos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbUcTodos.Location = New System.Drawing.Point(5, 16)
        Me.opbUcTodos.Name = "opbUcTodos"
        Me.opbUcTodos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbUcTodos.Size = New System.Drawing.Size(86, 17)
        Me.opbUcTodos.TabIndex = 5
        Me.opbUcTodos.TabStop = True
        Me.opbUcTodos.Text = "Todos"
        Me.opbUcTodos.UseVisualStyleBackColor = False
        '
        'opbUcCpfDiferente
        '
        Me.opbUcCpfDiferente.BackColor = System.Drawing.SystemColors.Control
        Me.opbUcCpfDiferente.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbUcCpfDiferente.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbUcCpfDiferente.Location = New System.Drawing.Point(5, 58)
        Me.opbUcCpfDiferente.Name = "opbUcCpfDiferente"
        Me.opbUcCpfDiferente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbUcCpfDiferente.Size = New System.Drawing.Size(86, 17)
        Me.opbUcCpfDiferente.TabIndex = 7
        Me.opbUcCpfDiferente.TabStop = True
        Me.opbUcCpfDiferente.Text = "Cpf Diferente"
        Me.opbUcCpfDiferente.UseVisualStyleBackColor = False
        '
        'opbUcCpfIgual
        '
        Me.opbUcCpfIgual.BackColor = System.Drawing.SystemColors.Control
        Me.opbUcCpfIgual.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbUcCpfIgual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbUcCpfIgual.Location = New System.Drawing.Point(5, 37)
        Me.opbUcCpfIgual.Name = "opbUcCpfIgual"
        Me.opbUcCpfIgual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbUcCpfIgual.Size = New System.Drawing.Size(87, 18)
        Me.opbUcCpfIgual.TabIndex = 6
        Me.opbUcCpfIgual.TabStop = True
        Me.opbUcCpfIgual.Text = "Cpf Igual"
        Me.opbUcCpfIgual.UseVisualStyleBackColor = False
        '
        'fmeFiltroNis
        '
        Me.fmeFiltroNis.BackColor = System.Drawing.SystemColors.Control
        Me.fmeFiltroNis.Controls.Add(Me.opbNisDesativados)
        Me.fmeFiltroNis.Controls.Add(Me.opbNisAtivos)
        Me.fmeFiltroNis.Controls.Add(Me.opbNisTodos)
        Me.fmeFiltroNis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeFiltroNis.Location = New System.Drawing.Point(2, 2)
        Me.fmeFiltroNis.Name = "fmeFiltroNis"
        Me.fmeFiltroNis.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeFiltroNis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeFiltroNis.Size = New System.Drawing.Size(94, 80)
        Me.fmeFiltroNis.TabIndex = 0
        Me.fmeFiltroNis.TabStop = False
        Me.fmeFiltroNis.Text = "Filtro - Nis"
        '
        'opbNisDesativados
        '
        Me.opbNisDesativados.BackColor = System.Drawing.SystemColors.Control
        Me.opbNisDesativados.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbNisDesativados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbNisDesativados.Location = New System.Drawing.Point(10, 57)
        Me.opbNisDesativados.Name = "opbNisDesativados"
        Me.opbNisDesativados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbNisDesativados.Size = New System.Drawing.Size(81, 17)
        Me.opbNisDesativados.TabIndex = 3
        Me.opbNisDesativados.TabStop = True
        Me.opbNisDesativados.Text = "Desativados"
        Me.opbNisDesativados.UseVisualStyleBackColor = False
        '
        'opbNisAtivos
        '
        Me.opbNisAtivos.BackColor = System.Drawing.SystemColors.Control
        Me.opbNisAtivos.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbNisAtivos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbNisAtivos.Location = New System.Drawing.Point(10, 36)
        Me.opbNisAtivos.Name = "opbNisAtivos"
        Me.opbNisAtivos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbNisAtivos.Size = New System.Drawing.Size(81, 17)
        Me.opbNisAtivos.TabIndex = 2
        Me.opbNisAtivos.TabStop = True
        Me.opbNisAtivos.Text = "Ativos"
        Me.opbNisAtivos.UseVisualStyleBackColor = False
        '
        'opbNisTodos
        '
        Me.opbNisTodos.BackColor = System.Drawing.SystemColors.Control
        Me.opbNisTodos.Checked = True
        Me.opbNisTodos.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbNisTodos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbNisTodos.Location = New System.Drawing.Point(10, 15)
        Me.opbNisTodos.Name = "opbNisTodos"
        Me.opbNisTodos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbNisTodos.Size = New System.Drawing.Size(81, 17)
        Me.opbNisTodos.TabIndex = 1
        Me.opbNisTodos.TabStop = True
        Me.opbNisTodos.Text = "Todos"
        Me.opbNisTodos.UseVisualStyleBackColor = False
        '
        'fmeOrdem
        '
        Me.fmeOrdem.BackColor = System.Drawing.SystemColors.Control
        Me.fmeOrdem.Controls.Add(Me.opbOrdemNomeNis)
        Me.fmeOrdem.Controls.Add(Me.opbOrdemZLC)
        Me.fmeOrdem.Controls.Add(Me.opbOrdemNis)
        Me.fmeOrdem.Controls.Add(Me.opbOrdemCpf)
        Me.fmeOrdem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeOrdem.Location = New System.Drawing.Point(190, 2)
        Me.fmeOrdem.Name = "fmeOrdem"
        Me.fmeOrdem.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeOrdem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeOrdem.Size = New System.Drawing.Size(122, 80)
        Me.fmeOrdem.TabIndex = 8
        Me.fmeOrdem.TabStop = False
        Me.fmeOrdem.Text = "Ordem"
        '
        'opbOrdemNomeNis
        '
        Me.opbOrdemNomeNis.BackColor = System.Drawing.SystemColors.Control
        Me.opbOrdemNomeNis.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbOrdemNomeNis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdemNomeNis.Location = New System.Drawing.Point(7, 64)
        Me.opbOrdemNomeNis.Name = "opbOrdemNomeNis"
        Me.opbOrdemNomeNis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbOrdemNomeNis.Size = New System.Drawing.Size(110, 16)
        Me.opbOrdemNomeNis.TabIndex = 12
        Me.opbOrdemNomeNis.TabStop = True
        Me.opbOrdemNomeNis.Text = "Nome do NIS"
        Me.opbOrdemNomeNis.UseVisualStyleBackColor = False
        '
        'opbOrdemZLC
        '
        Me.opbOrdemZLC.BackColor = System.Drawing.SystemColors.Control
        Me.opbOrdemZLC.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbOrdemZLC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdemZLC.Location = New System.Drawing.Point(7, 47)
        Me.opbOrdemZLC.Name = "opbOrdemZLC"
        Me.opbOrdemZLC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbOrdemZLC.Size = New System.Drawing.Size(110, 18)
        Me.opbOrdemZLC.TabIndex = 11
        Me.opbOrdemZLC.TabStop = True
        Me.opbOrdemZLC.Text = "Zona,Livro,Conta"
        Me.opbOrdemZLC.UseVisualStyleBackColor = False
        '
        'opbOrdemNis
        '
        Me.opbOrdemNis.BackColor = System.Drawing.SystemColors.Control
        Me.opbOrdemNis.Checked = True
        Me.opbOrdemNis.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbOrdemNis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdemNis.Location = New System.Drawing.Point(7, 31)
        Me.opbOrdemNis.Name = "opbOrdemNis"
        Me.opbOrdemNis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbOrdemNis.Size = New System.Drawing.Size(110, 16)
        Me.opbOrdemNis.TabIndex = 10
        Me.opbOrdemNis.TabStop = True
        Me.opbOrdemNis.Text = "Nis"
        Me.opbOrdemNis.UseVisualStyleBackColor = False
        '
        'opbOrdemCpf
        '
        Me.opbOrdemCpf.BackColor = System.Drawing.SystemColors.Control
        Me.opbOrdemCpf.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbOrdemCpf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbOrdemCpf.Location = New System.Drawing.Point(7, 15)
        Me.opbOrdemCpf.Name = "opbOrdemCpf"
        Me.opbOrdemCpf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbOrdemCpf.Size = New System.Drawing.Size(110, 17)
        Me.opbOrdemCpf.TabIndex = 9
        Me.opbOrdemCpf.TabStop = True
        Me.opbOrdemCpf.Text = "Cpf - NIS"
        Me.opbOrdemCpf.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(164, 83)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
        Me.cmdImprimir.TabIndex = 13
        Me.cmdImprimir.Text = "&Imprimir"
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(239, 83)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 14
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(2, 126)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(267, 17)
        Me.ProgressBar.TabIndex = 16
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(268, 126)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 17
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(2, 110)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(309, 17)
        Me.lblInfo.TabIndex = 15
        '
        'frmRelNis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(316, 148)
        Me.ControlBox = False
        Me.Controls.Add(Me.fmeFiltroUc)
        Me.Controls.Add(Me.fmeFiltroNis)
        Me.Controls.Add(Me.fmeOrdem)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.lblInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRelNis"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Listagem de NIS"
        Me.fmeFiltroUc.ResumeLayout(False)
        Me.fmeFiltroNis.ResumeLayout(False)
        Me.fmeOrdem.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
