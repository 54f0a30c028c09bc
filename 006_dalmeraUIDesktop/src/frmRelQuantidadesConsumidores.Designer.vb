<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRelQuantidadesConsumidores
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grpBoxRelatorio = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grpSituacao = New System.Windows.Forms.GroupBox()
        Me.chkCortado = New System.Windows.Forms.CheckBox()
        Me.chkDesligado = New System.Windows.Forms.CheckBox()
        Me.chkTodos = New System.Windows.Forms.CheckBox()
        Me.chkLigado = New System.Windows.Forms.CheckBox()
        Me.rdbUnidConsumidora = New System.Windows.Forms.RadioButton()
        Me.rdbConsumidor = New System.Windows.Forms.RadioButton()
        Me.rdbRelAnalitico = New System.Windows.Forms.RadioButton()
        Me.rdbRelSintetico = New System.Windows.Forms.RadioButton()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.cmd_fechar = New System.Windows.Forms.Button()
        Me.cmd_imprimir = New System.Windows.Forms.Button()
        Me.chkExcel = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.grpBoxRelatorio.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpSituacao.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkExcel)
        Me.GroupBox1.Controls.Add(Me.grpBoxRelatorio)
        Me.GroupBox1.Controls.Add(Me.ProgressBar)
        Me.GroupBox1.Controls.Add(Me.lblPerc)
        Me.GroupBox1.Controls.Add(Me.lblInfo)
        Me.GroupBox1.Controls.Add(Me.cmd_fechar)
        Me.GroupBox1.Controls.Add(Me.cmd_imprimir)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(396, 168)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'grpBoxRelatorio
        '
        Me.grpBoxRelatorio.Controls.Add(Me.GroupBox2)
        Me.grpBoxRelatorio.Controls.Add(Me.rdbRelAnalitico)
        Me.grpBoxRelatorio.Controls.Add(Me.rdbRelSintetico)
        Me.grpBoxRelatorio.Location = New System.Drawing.Point(7, 7)
        Me.grpBoxRelatorio.Name = "grpBoxRelatorio"
        Me.grpBoxRelatorio.Size = New System.Drawing.Size(377, 69)
        Me.grpBoxRelatorio.TabIndex = 32
        Me.grpBoxRelatorio.TabStop = False
        Me.grpBoxRelatorio.Text = "Tipo Relatorio"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grpSituacao)
        Me.GroupBox2.Controls.Add(Me.rdbUnidConsumidora)
        Me.GroupBox2.Controls.Add(Me.rdbConsumidor)
        Me.GroupBox2.Location = New System.Drawing.Point(91, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(286, 69)
        Me.GroupBox2.TabIndex = 35
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Gerar Por: "
        '
        'grpSituacao
        '
        Me.grpSituacao.Controls.Add(Me.chkCortado)
        Me.grpSituacao.Controls.Add(Me.chkDesligado)
        Me.grpSituacao.Controls.Add(Me.chkTodos)
        Me.grpSituacao.Controls.Add(Me.chkLigado)
        Me.grpSituacao.Location = New System.Drawing.Point(138, 0)
        Me.grpSituacao.Name = "grpSituacao"
        Me.grpSituacao.Size = New System.Drawing.Size(148, 69)
        Me.grpSituacao.TabIndex = 35
        Me.grpSituacao.TabStop = False
        Me.grpSituacao.Text = "Situação Un. Cons."
        '
        'chkCortado
        '
        Me.chkCortado.AutoSize = True
        Me.chkCortado.Checked = True
        Me.chkCortado.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCortado.Location = New System.Drawing.Point(69, 43)
        Me.chkCortado.Name = "chkCortado"
        Me.chkCortado.Size = New System.Drawing.Size(63, 17)
        Me.chkCortado.TabIndex = 34
        Me.chkCortado.Text = "Cortado"
        Me.chkCortado.UseVisualStyleBackColor = True
        '
        'chkDesligado
        '
        Me.chkDesligado.AutoSize = True
        Me.chkDesligado.Checked = True
        Me.chkDesligado.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDesligado.Location = New System.Drawing.Point(69, 21)
        Me.chkDesligado.Name = "chkDesligado"
        Me.chkDesligado.Size = New System.Drawing.Size(73, 17)
        Me.chkDesligado.TabIndex = 36
        Me.chkDesligado.Text = "Desligado"
        Me.chkDesligado.UseVisualStyleBackColor = True
        '
        'chkTodos
        '
        Me.chkTodos.AutoSize = True
        Me.chkTodos.Checked = True
        Me.chkTodos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTodos.Location = New System.Drawing.Point(6, 21)
        Me.chkTodos.Name = "chkTodos"
        Me.chkTodos.Size = New System.Drawing.Size(56, 17)
        Me.chkTodos.TabIndex = 33
        Me.chkTodos.Text = "Todos"
        Me.chkTodos.UseVisualStyleBackColor = True
        '
        'chkLigado
        '
        Me.chkLigado.AutoSize = True
        Me.chkLigado.Checked = True
        Me.chkLigado.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLigado.Location = New System.Drawing.Point(6, 43)
        Me.chkLigado.Name = "chkLigado"
        Me.chkLigado.Size = New System.Drawing.Size(58, 17)
        Me.chkLigado.TabIndex = 35
        Me.chkLigado.Text = "Ligado"
        Me.chkLigado.UseVisualStyleBackColor = True
        '
        'rdbUnidConsumidora
        '
        Me.rdbUnidConsumidora.AutoSize = True
        Me.rdbUnidConsumidora.Location = New System.Drawing.Point(6, 43)
        Me.rdbUnidConsumidora.Name = "rdbUnidConsumidora"
        Me.rdbUnidConsumidora.Size = New System.Drawing.Size(129, 17)
        Me.rdbUnidConsumidora.TabIndex = 34
        Me.rdbUnidConsumidora.TabStop = True
        Me.rdbUnidConsumidora.Text = "Unidade Consumidora"
        Me.rdbUnidConsumidora.UseVisualStyleBackColor = True
        '
        'rdbConsumidor
        '
        Me.rdbConsumidor.AutoSize = True
        Me.rdbConsumidor.Checked = True
        Me.rdbConsumidor.Location = New System.Drawing.Point(6, 20)
        Me.rdbConsumidor.Name = "rdbConsumidor"
        Me.rdbConsumidor.Size = New System.Drawing.Size(80, 17)
        Me.rdbConsumidor.TabIndex = 33
        Me.rdbConsumidor.TabStop = True
        Me.rdbConsumidor.Text = "Consumidor"
        Me.rdbConsumidor.UseVisualStyleBackColor = True
        '
        'rdbRelAnalitico
        '
        Me.rdbRelAnalitico.AutoSize = True
        Me.rdbRelAnalitico.Location = New System.Drawing.Point(6, 46)
        Me.rdbRelAnalitico.Name = "rdbRelAnalitico"
        Me.rdbRelAnalitico.Size = New System.Drawing.Size(65, 17)
        Me.rdbRelAnalitico.TabIndex = 1
        Me.rdbRelAnalitico.TabStop = True
        Me.rdbRelAnalitico.Text = "Analitico"
        Me.rdbRelAnalitico.UseVisualStyleBackColor = True
        '
        'rdbRelSintetico
        '
        Me.rdbRelSintetico.AutoSize = True
        Me.rdbRelSintetico.Checked = True
        Me.rdbRelSintetico.Location = New System.Drawing.Point(6, 19)
        Me.rdbRelSintetico.Name = "rdbRelSintetico"
        Me.rdbRelSintetico.Size = New System.Drawing.Size(66, 17)
        Me.rdbRelSintetico.TabIndex = 0
        Me.rdbRelSintetico.TabStop = True
        Me.rdbRelSintetico.Text = "Sintetico"
        Me.rdbRelSintetico.UseVisualStyleBackColor = True
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(7, 139)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(328, 17)
        Me.ProgressBar.TabIndex = 30
        '
        'lblPerc
        '
        Me.lblPerc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(313, 139)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(71, 17)
        Me.lblPerc.TabIndex = 31
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(7, 120)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(377, 17)
        Me.lblInfo.TabIndex = 29
        '
        'cmd_fechar
        '
        Me.cmd_fechar.Location = New System.Drawing.Point(311, 82)
        Me.cmd_fechar.Name = "cmd_fechar"
        Me.cmd_fechar.Size = New System.Drawing.Size(73, 20)
        Me.cmd_fechar.TabIndex = 1
        Me.cmd_fechar.Text = "Fechar"
        Me.cmd_fechar.UseVisualStyleBackColor = True
        '
        'cmd_imprimir
        '
        Me.cmd_imprimir.Location = New System.Drawing.Point(238, 82)
        Me.cmd_imprimir.Name = "cmd_imprimir"
        Me.cmd_imprimir.Size = New System.Drawing.Size(67, 19)
        Me.cmd_imprimir.TabIndex = 0
        Me.cmd_imprimir.Text = "Gerar"
        Me.cmd_imprimir.UseVisualStyleBackColor = True
        '
        'chkExcel
        '
        Me.chkExcel.AutoSize = True
        Me.chkExcel.Location = New System.Drawing.Point(7, 100)
        Me.chkExcel.Name = "chkExcel"
        Me.chkExcel.Size = New System.Drawing.Size(52, 17)
        Me.chkExcel.TabIndex = 33
        Me.chkExcel.Text = "Excel"
        Me.chkExcel.UseVisualStyleBackColor = True
        '
        'frmRelQuantidadesConsumidores
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(396, 168)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmRelQuantidadesConsumidores"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Relatório Unidades Consumidoras"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpBoxRelatorio.ResumeLayout(False)
        Me.grpBoxRelatorio.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpSituacao.ResumeLayout(False)
        Me.grpSituacao.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd_fechar As System.Windows.Forms.Button
    Friend WithEvents cmd_imprimir As System.Windows.Forms.Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents grpBoxRelatorio As System.Windows.Forms.GroupBox
    Friend WithEvents rdbRelAnalitico As System.Windows.Forms.RadioButton
    Friend WithEvents rdbRelSintetico As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCortado As System.Windows.Forms.CheckBox
    Friend WithEvents chkDesligado As System.Windows.Forms.CheckBox
    Friend WithEvents chkTodos As System.Windows.Forms.CheckBox
    Friend WithEvents chkLigado As System.Windows.Forms.CheckBox
    Friend WithEvents rdbUnidConsumidora As System.Windows.Forms.RadioButton
    Friend WithEvents rdbConsumidor As System.Windows.Forms.RadioButton
    Friend WithEvents grpSituacao As System.Windows.Forms.GroupBox
    Friend WithEvents chkExcel As CheckBox
End Class
