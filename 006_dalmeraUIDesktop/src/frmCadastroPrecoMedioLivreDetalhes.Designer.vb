<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroPrecoMedioLivreDetalhes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroPrecoMedioLivreDetalhes))
        Me.grpBeneficiario = New System.Windows.Forms.GroupBox()
        Me.tlpGrupo = New System.Windows.Forms.TableLayoutPanel()
        Me.lblID = New System.Windows.Forms.Label()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.lblReferencia = New System.Windows.Forms.Label()
        Me.dtpReferencia = New dalmera.UI.Desktop.dtpAnoMes()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.txtPrecoMedio = New System.Windows.Forms.TextBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnSalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCancelar = New System.Windows.Forms.ToolStripButton()
        Me.grpBeneficiario.SuspendLayout()
        Me.tlpGrupo.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpBeneficiario
        '
        Me.grpBeneficiario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpBeneficiario.Controls.Add(Me.tlpGrupo)
        Me.grpBeneficiario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpBeneficiario.Location = New System.Drawing.Point(12, 63)
        Me.grpBeneficiario.Name = "grpBeneficiario"
        Me.grpBeneficiario.Size = New System.Drawing.Size(391, 84)
        Me.grpBeneficiario.TabIndex = 7
        Me.grpBeneficiario.TabStop = False
        Me.grpBeneficiario.Text = "Preço Médio"
        '
        'tlpGrupo
        '
        Me.tlpGrupo.ColumnCount = 6
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.125!))
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.5!))
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.45656!))
        Me.tlpGrupo.Controls.Add(Me.lblID, 0, 1)
        Me.tlpGrupo.Controls.Add(Me.txtId, 1, 1)
        Me.tlpGrupo.Controls.Add(Me.lblReferencia, 0, 2)
        Me.tlpGrupo.Controls.Add(Me.dtpReferencia, 1, 2)
        Me.tlpGrupo.Controls.Add(Me.txtPrecoMedio, 3, 2)
        Me.tlpGrupo.Controls.Add(Me.lblValor, 2, 2)
        Me.tlpGrupo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpGrupo.Location = New System.Drawing.Point(3, 16)
        Me.tlpGrupo.Name = "tlpGrupo"
        Me.tlpGrupo.RowCount = 4
        Me.tlpGrupo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.tlpGrupo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpGrupo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpGrupo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpGrupo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpGrupo.Size = New System.Drawing.Size(385, 65)
        Me.tlpGrupo.TabIndex = 32
        '
        'lblID
        '
        Me.lblID.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblID.AutoSize = True
        Me.lblID.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblID.Location = New System.Drawing.Point(60, 10)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(21, 15)
        Me.lblID.TabIndex = 0
        Me.lblID.Text = "ID:"
        '
        'txtId
        '
        Me.txtId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtId.Enabled = False
        Me.txtId.Location = New System.Drawing.Point(87, 8)
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.Size = New System.Drawing.Size(71, 20)
        Me.txtId.TabIndex = 1
        '
        'lblReferencia
        '
        Me.lblReferencia.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblReferencia.AutoSize = True
        Me.lblReferencia.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferencia.Location = New System.Drawing.Point(3, 36)
        Me.lblReferencia.Name = "lblReferencia"
        Me.lblReferencia.Size = New System.Drawing.Size(78, 15)
        Me.lblReferencia.TabIndex = 2
        Me.lblReferencia.Text = "Faturamento:"
        '
        'dtpReferencia
        '
        Me.dtpReferencia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpReferencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpReferencia.Location = New System.Drawing.Point(87, 34)
        Me.dtpReferencia.Name = "dtpReferencia"
        Me.dtpReferencia.Size = New System.Drawing.Size(71, 20)
        Me.dtpReferencia.TabIndex = 3
        '
        'lblValor
        '
        Me.lblValor.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValor.AutoSize = True
        Me.lblValor.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValor.Location = New System.Drawing.Point(164, 36)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(77, 15)
        Me.lblValor.TabIndex = 4
        Me.lblValor.Text = "Preço Médio:"
        '
        'txtPrecoMedio
        '
        Me.tlpGrupo.SetColumnSpan(Me.txtPrecoMedio, 2)
        Me.txtPrecoMedio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPrecoMedio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPrecoMedio.Location = New System.Drawing.Point(247, 34)
        Me.txtPrecoMedio.Name = "txtPrecoMedio"
        Me.txtPrecoMedio.Size = New System.Drawing.Size(80, 20)
        Me.txtPrecoMedio.TabIndex = 5
        Me.txtPrecoMedio.Tag = "Valor do Preço Medio"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSalvar, Me.ToolStripSeparator1, Me.btnCancelar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(415, 54)
        Me.ToolStrip1.TabIndex = 6
        Me.ToolStrip1.Text = "c"
        '
        'btnSalvar
        '
        Me.btnSalvar.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.accept
        Me.btnSalvar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSalvar.Name = "btnSalvar"
        Me.btnSalvar.Size = New System.Drawing.Size(42, 51)
        Me.btnSalvar.Text = "&Salvar"
        Me.btnSalvar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
        '
        'btnCancelar
        '
        Me.btnCancelar.Image = Global.dalmera.UI.Desktop.My.Resources.Resources.remove
        Me.btnCancelar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(57, 51)
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'frmCadastroPrecoMedioLivreDetalhes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(415, 155)
        Me.Controls.Add(Me.grpBeneficiario)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCadastroPrecoMedioLivreDetalhes"
        Me.Text = "Preço Médio Consumidores Livre"
        Me.grpBeneficiario.ResumeLayout(False)
        Me.tlpGrupo.ResumeLayout(False)
        Me.tlpGrupo.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpBeneficiario As GroupBox
    Friend WithEvents tlpGrupo As TableLayoutPanel
    Friend WithEvents lblID As Label
    Friend WithEvents txtId As TextBox
    Friend WithEvents lblReferencia As Label
    Friend WithEvents lblValor As Label
    Friend WithEvents dtpReferencia As dtpAnoMes
    Friend WithEvents txtPrecoMedio As TextBox
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btnSalvar As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btnCancelar As ToolStripButton
End Class
