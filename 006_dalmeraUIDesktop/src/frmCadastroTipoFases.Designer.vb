<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroTipoFases
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents cmdNovo As System.Windows.Forms.Button
    Public WithEvents cmdExcluir As System.Windows.Forms.Button
    Public WithEvents cmdLocalizar As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdSalvar As System.Windows.Forms.Button
    Public WithEvents txtId As System.Windows.Forms.TextBox
    Public WithEvents txtDescricao As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents fmeCadastro As System.Windows.Forms.GroupBox
    Public WithEvents lblSituacao As System.Windows.Forms.Label
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdNovo = New System.Windows.Forms.Button()
        Me.cmdExcluir = New System.Windows.Forms.Button()
        Me.cmdLocalizar = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.fmeCadastro = New System.Windows.Forms.GroupBox()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me.lblSituacao = New System.Windows.Forms.Label()
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fmeCadastro.SuspendLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(295, 3)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
        Me.cmdImprimir.TabIndex = 5
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdNovo
        '
        Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNovo.Location = New System.Drawing.Point(3, 3)
        Me.cmdNovo.Name = "cmdNovo"
        Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNovo.Size = New System.Drawing.Size(73, 25)
        Me.cmdNovo.TabIndex = 4
        Me.cmdNovo.Text = "&Novo"
        Me.cmdNovo.UseVisualStyleBackColor = False
        '
        'cmdExcluir
        '
        Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcluir.Location = New System.Drawing.Point(149, 3)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcluir.Size = New System.Drawing.Size(73, 25)
        Me.cmdExcluir.TabIndex = 3
        Me.cmdExcluir.Text = "&Excluir"
        Me.cmdExcluir.UseVisualStyleBackColor = False
        '
        'cmdLocalizar
        '
        Me.cmdLocalizar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizar.Location = New System.Drawing.Point(222, 3)
        Me.cmdLocalizar.Name = "cmdLocalizar"
        Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizar.Size = New System.Drawing.Size(73, 25)
        Me.cmdLocalizar.TabIndex = 2
        Me.cmdLocalizar.Text = "&Localizar"
        Me.cmdLocalizar.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(368, 3)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 1
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Location = New System.Drawing.Point(76, 3)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
        Me.cmdSalvar.TabIndex = 0
        Me.cmdSalvar.Text = "&Salvar"
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'fmeCadastro
        '
        Me.fmeCadastro.BackColor = System.Drawing.SystemColors.Control
        Me.fmeCadastro.Controls.Add(Me.txtId)
        Me.fmeCadastro.Controls.Add(Me.txtDescricao)
        Me.fmeCadastro.Controls.Add(Me._lblAux_0)
        Me.fmeCadastro.Controls.Add(Me._lblAux_3)
        Me.fmeCadastro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeCadastro.Location = New System.Drawing.Point(3, 24)
        Me.fmeCadastro.Name = "fmeCadastro"
        Me.fmeCadastro.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeCadastro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeCadastro.Size = New System.Drawing.Size(439, 100)
        Me.fmeCadastro.TabIndex = 6
        Me.fmeCadastro.TabStop = False
        '
        'txtId
        '
        Me.txtId.AcceptsReturn = True
        Me.txtId.BackColor = System.Drawing.SystemColors.Control
        Me.txtId.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtId.Location = New System.Drawing.Point(73, 13)
        Me.txtId.MaxLength = 11
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtId.Size = New System.Drawing.Size(93, 21)
        Me.txtId.TabIndex = 8
        Me.txtId.TabStop = False
        Me.txtId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDescricao
        '
        Me.txtDescricao.AcceptsReturn = True
        Me.txtDescricao.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescricao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescricao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescricao.Location = New System.Drawing.Point(73, 41)
        Me.txtDescricao.MaxLength = 100
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescricao.Size = New System.Drawing.Size(359, 21)
        Me.txtDescricao.TabIndex = 7
        '
        '_lblAux_0
        '
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(8, 16)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(48, 14)
        Me._lblAux_0.TabIndex = 10
        Me._lblAux_0.Text = "Código:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(8, 45)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(59, 14)
        Me._lblAux_3.TabIndex = 9
        Me._lblAux_3.Text = "Descrição:"
        '
        'lblSituacao
        '
        Me.lblSituacao.BackColor = System.Drawing.Color.Transparent
        Me.lblSituacao.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSituacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSituacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSituacao.ForeColor = System.Drawing.Color.Blue
        Me.lblSituacao.Location = New System.Drawing.Point(3, 126)
        Me.lblSituacao.Name = "lblSituacao"
        Me.lblSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSituacao.Size = New System.Drawing.Size(439, 17)
        Me.lblSituacao.TabIndex = 11
        Me.lblSituacao.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmCadastroTipoFases
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(444, 146)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdNovo)
        Me.Controls.Add(Me.cmdExcluir)
        Me.Controls.Add(Me.cmdLocalizar)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.fmeCadastro)
        Me.Controls.Add(Me.lblSituacao)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(460, 185)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(460, 185)
        Me.Name = "frmCadastroTipoFases"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de tipos de fases"
        Me.fmeCadastro.ResumeLayout(False)
        Me.fmeCadastro.PerformLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
