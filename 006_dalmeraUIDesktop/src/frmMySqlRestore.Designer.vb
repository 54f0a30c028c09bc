<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMySqlRestore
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMySqlRestore))
        Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip()
        Me.btRestaurar = New System.Windows.Forms.ToolStripButton()
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.gbMySqlRestore = New System.Windows.Forms.GroupBox()
        Me.btProcurarArquivo = New System.Windows.Forms.Button()
        Me.labelCaminhoArquivo = New System.Windows.Forms.Label()
        Me.txtArquivoSql = New System.Windows.Forms.TextBox()
        Me.openDialogSql = New System.Windows.Forms.OpenFileDialog()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.gbMySqlRestore.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btRestaurar, Me.separador1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(584, 52)
        Me.tsMenuPrincipal.TabIndex = 20
        Me.tsMenuPrincipal.Text = "ToolStrip1"
        '
        'btRestaurar
        '
        Me.btRestaurar.Enabled = False
        Me.btRestaurar.Image = CType(resources.GetObject("btRestaurar.Image"),System.Drawing.Image)
        Me.btRestaurar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btRestaurar.Name = "btRestaurar"
        Me.btRestaurar.Size = New System.Drawing.Size(59, 49)
        Me.btRestaurar.Text = "Restaurar"
        Me.btRestaurar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btRestaurar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'separador1
        '
        Me.separador1.Name = "separador1"
        Me.separador1.Size = New System.Drawing.Size(6, 52)
        '
        'btFechar
        '
        Me.btFechar.Image = CType(resources.GetObject("btFechar.Image"),System.Drawing.Image)
        Me.btFechar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(44, 49)
        Me.btFechar.Text = "Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'gbMySqlRestore
        '
        Me.gbMySqlRestore.Controls.Add(Me.btProcurarArquivo)
        Me.gbMySqlRestore.Controls.Add(Me.labelCaminhoArquivo)
        Me.gbMySqlRestore.Controls.Add(Me.txtArquivoSql)
        Me.gbMySqlRestore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.gbMySqlRestore.Location = New System.Drawing.Point(12, 57)
        Me.gbMySqlRestore.Name = "gbMySqlRestore"
        Me.gbMySqlRestore.Size = New System.Drawing.Size(560, 45)
        Me.gbMySqlRestore.TabIndex = 21
        Me.gbMySqlRestore.TabStop = false
        Me.gbMySqlRestore.Text = "Selecione o arquivo que deseja restaurar e clique no botão `Restaurar`"
        '
        'btProcurarArquivo
        '
        Me.btProcurarArquivo.Image = CType(resources.GetObject("btProcurarArquivo.Image"),System.Drawing.Image)
        Me.btProcurarArquivo.Location = New System.Drawing.Point(530, 16)
        Me.btProcurarArquivo.Name = "btProcurarArquivo"
        Me.btProcurarArquivo.Size = New System.Drawing.Size(24, 24)
        Me.btProcurarArquivo.TabIndex = 24
        Me.btProcurarArquivo.UseVisualStyleBackColor = true
        '
        'labelCaminhoArquivo
        '
        Me.labelCaminhoArquivo.AutoSize = true
        Me.labelCaminhoArquivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.labelCaminhoArquivo.Location = New System.Drawing.Point(6, 22)
        Me.labelCaminhoArquivo.Name = "labelCaminhoArquivo"
        Me.labelCaminhoArquivo.Size = New System.Drawing.Size(144, 13)
        Me.labelCaminhoArquivo.TabIndex = 23
        Me.labelCaminhoArquivo.Text = "Arquivo do Banco de Dados:"
        '
        'txtArquivoSql
        '
        Me.txtArquivoSql.BackColor = System.Drawing.SystemColors.Window
        Me.txtArquivoSql.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtArquivoSql.Location = New System.Drawing.Point(156, 19)
        Me.txtArquivoSql.Name = "txtArquivoSql"
        Me.txtArquivoSql.ReadOnly = true
        Me.txtArquivoSql.Size = New System.Drawing.Size(368, 20)
        Me.txtArquivoSql.TabIndex = 22
        '
        'openDialogSql
        '
        Me.openDialogSql.Filter = "Structured Query Language Data|*.sql"
        '
        'frmMySqlRestore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 114)
        Me.ControlBox = false
        Me.Controls.Add(Me.gbMySqlRestore)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = true
        Me.MaximumSize = New System.Drawing.Size(590, 139)
        Me.MinimumSize = New System.Drawing.Size(590, 139)
        Me.Name = "frmMySqlRestore"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Restaurar Back-Up do Bando de Dados"
        Me.tsMenuPrincipal.ResumeLayout(false)
        Me.tsMenuPrincipal.PerformLayout
        Me.gbMySqlRestore.ResumeLayout(false)
        Me.gbMySqlRestore.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents btRestaurar As System.Windows.Forms.ToolStripButton
    Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbMySqlRestore As System.Windows.Forms.GroupBox
    Friend WithEvents labelCaminhoArquivo As System.Windows.Forms.Label
    Friend WithEvents txtArquivoSql As System.Windows.Forms.TextBox
    Friend WithEvents btProcurarArquivo As System.Windows.Forms.Button
    Friend WithEvents openDialogSql As System.Windows.Forms.OpenFileDialog
End Class
