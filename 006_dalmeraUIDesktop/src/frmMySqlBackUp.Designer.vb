<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMySqlBackUp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMySqlBackUp))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lstSchema = New System.Windows.Forms.CheckedListBox()
        Me.chkSelTodas = New System.Windows.Forms.CheckBox()
        Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip()
        Me.btBackUp = New System.Windows.Forms.ToolStripButton()
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.openDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox1.SuspendLayout()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstSchema)
        Me.GroupBox1.Controls.Add(Me.chkSelTodas)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(241, 277)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tabelas"
        '
        'lstSchema
        '
        Me.lstSchema.CheckOnClick = True
        Me.lstSchema.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSchema.FormattingEnabled = True
        Me.lstSchema.Location = New System.Drawing.Point(6, 19)
        Me.lstSchema.Name = "lstSchema"
        Me.lstSchema.Size = New System.Drawing.Size(229, 229)
        Me.lstSchema.TabIndex = 3
        '
        'chkSelTodas
        '
        Me.chkSelTodas.AutoSize = True
        Me.chkSelTodas.Checked = True
        Me.chkSelTodas.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSelTodas.Location = New System.Drawing.Point(6, 254)
        Me.chkSelTodas.Name = "chkSelTodas"
        Me.chkSelTodas.Size = New System.Drawing.Size(121, 17)
        Me.chkSelTodas.TabIndex = 2
        Me.chkSelTodas.Text = "Selecionar todas"
        Me.chkSelTodas.UseVisualStyleBackColor = True
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btBackUp, Me.separador1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(265, 52)
        Me.tsMenuPrincipal.TabIndex = 19
        Me.tsMenuPrincipal.Text = "ToolStrip1"
        '
        'btBackUp
        '
        Me.btBackUp.Image = CType(resources.GetObject("btBackUp.Image"), System.Drawing.Image)
        Me.btBackUp.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btBackUp.Name = "btBackUp"
        Me.btBackUp.Size = New System.Drawing.Size(50, 49)
        Me.btBackUp.Text = "Back-Up"
        Me.btBackUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btBackUp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'separador1
        '
        Me.separador1.Name = "separador1"
        Me.separador1.Size = New System.Drawing.Size(6, 52)
        '
        'btFechar
        '
        Me.btFechar.Image = CType(resources.GetObject("btFechar.Image"), System.Drawing.Image)
        Me.btFechar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(44, 49)
        Me.btFechar.Text = "Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'openDialog
        '
        Me.openDialog.Description = "Selecione a pasta onde o back-up será gravado:"
        '
        'frmMySqlBackUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(265, 346)
        Me.ControlBox = False
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(271, 371)
        Me.MinimumSize = New System.Drawing.Size(271, 371)
        Me.Name = "frmMySqlBackUp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Back-Up do Bando de Dados"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSelTodas As System.Windows.Forms.CheckBox
    Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
    Friend WithEvents btBackUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents lstSchema As System.Windows.Forms.CheckedListBox
    Friend WithEvents openDialog As System.Windows.Forms.FolderBrowserDialog
End Class
