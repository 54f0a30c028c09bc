<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCadastroPercentualDescontoLivreDetalhes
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

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroPercentualDescontoLivreDetalhes))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnSalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCancelar = New System.Windows.Forms.ToolStripButton()
        Me.grpBeneficiario = New System.Windows.Forms.GroupBox()
        Me.tlpGrupo = New System.Windows.Forms.TableLayoutPanel()
        Me.txtTexto = New System.Windows.Forms.TextBox()
        Me.lblTexto = New System.Windows.Forms.Label()
        Me.lblID = New System.Windows.Forms.Label()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.lblTipoDesconto = New System.Windows.Forms.Label()
        Me.lblFaturamento = New System.Windows.Forms.Label()
        Me.cmbTipoDesconto = New System.Windows.Forms.ComboBox()
        Me.lblReferencia = New System.Windows.Forms.Label()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.dtpReferencia = New dalmera.UI.Desktop.dtpAnoMes()
        Me.dtpFaturamento = New dalmera.UI.Desktop.dtpAnoMes()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.ToolStrip1.SuspendLayout()
        Me.grpBeneficiario.SuspendLayout()
        Me.tlpGrupo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSalvar, Me.ToolStripSeparator1, Me.btnCancelar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(415, 54)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "c"
        '
        'btnSalvar
        '
        Me.btnSalvar.Image = My.Resources.Resources.accept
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
        Me.btnCancelar.Image = My.Resources.Resources.remove
        Me.btnCancelar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(57, 51)
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'grpBeneficiario
        '
        Me.grpBeneficiario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpBeneficiario.Controls.Add(Me.tlpGrupo)
        Me.grpBeneficiario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpBeneficiario.Location = New System.Drawing.Point(12, 57)
        Me.grpBeneficiario.Name = "grpBeneficiario"
        Me.grpBeneficiario.Size = New System.Drawing.Size(391, 126)
        Me.grpBeneficiario.TabIndex = 5
        Me.grpBeneficiario.TabStop = False
        Me.grpBeneficiario.Text = "Dados do Desconto"
        '
        'tlpGrupo
        '
        Me.tlpGrupo.ColumnCount = 6
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tlpGrupo.Controls.Add(Me.txtTexto, 1, 3)
        Me.tlpGrupo.Controls.Add(Me.lblTexto, 0, 3)
        Me.tlpGrupo.Controls.Add(Me.lblID, 0, 1)
        Me.tlpGrupo.Controls.Add(Me.txtId, 1, 1)
        Me.tlpGrupo.Controls.Add(Me.lblTipoDesconto, 2, 1)
        Me.tlpGrupo.Controls.Add(Me.lblFaturamento, 0, 2)
        Me.tlpGrupo.Controls.Add(Me.cmbTipoDesconto, 3, 1)
        Me.tlpGrupo.Controls.Add(Me.lblReferencia, 2, 2)
        Me.tlpGrupo.Controls.Add(Me.lblValor, 4, 2)
        Me.tlpGrupo.Controls.Add(Me.dtpReferencia, 3, 2)
        Me.tlpGrupo.Controls.Add(Me.dtpFaturamento, 1, 2)
        Me.tlpGrupo.Controls.Add(Me.txtValor, 5, 2)
        Me.tlpGrupo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpGrupo.Location = New System.Drawing.Point(3, 16)
        Me.tlpGrupo.Name = "tlpGrupo"
        Me.tlpGrupo.RowCount = 5
        Me.tlpGrupo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.tlpGrupo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpGrupo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpGrupo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpGrupo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpGrupo.Size = New System.Drawing.Size(385, 107)
        Me.tlpGrupo.TabIndex = 32
        '
        'txtTexto
        '
        Me.txtTexto.AccessibleDescription = ""
        Me.tlpGrupo.SetColumnSpan(Me.txtTexto, 5)
        Me.txtTexto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTexto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTexto.Location = New System.Drawing.Point(66, 61)
        Me.txtTexto.MaxLength = 250
        Me.txtTexto.Name = "txtTexto"
        Me.txtTexto.Size = New System.Drawing.Size(316, 20)
        Me.txtTexto.TabIndex = 11
        Me.txtTexto.Tag = "Endereço do Beneficiário"
        '
        'lblTexto
        '
        Me.lblTexto.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTexto.AutoSize = True
        Me.lblTexto.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblTexto.Location = New System.Drawing.Point(22, 63)
        Me.lblTexto.Name = "lblTexto"
        Me.lblTexto.Size = New System.Drawing.Size(38, 15)
        Me.lblTexto.TabIndex = 10
        Me.lblTexto.Text = "Texto:"
        '
        'lblID
        '
        Me.lblID.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblID.AutoSize = True
        Me.lblID.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblID.Location = New System.Drawing.Point(39, 11)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(21, 15)
        Me.lblID.TabIndex = 0
        Me.lblID.Text = "ID:"
        '
        'txtId
        '
        Me.txtId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtId.Enabled = False
        Me.txtId.Location = New System.Drawing.Point(66, 8)
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.Size = New System.Drawing.Size(67, 20)
        Me.txtId.TabIndex = 1
        '
        'lblTipoDesconto
        '
        Me.lblTipoDesconto.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblTipoDesconto.AutoSize = True
        Me.lblTipoDesconto.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblTipoDesconto.Location = New System.Drawing.Point(139, 11)
        Me.lblTipoDesconto.Name = "lblTipoDesconto"
        Me.lblTipoDesconto.Size = New System.Drawing.Size(65, 15)
        Me.lblTipoDesconto.TabIndex = 2
        Me.lblTipoDesconto.Text = "Tipo Desc.:"
        '
        'lblFaturamento
        '
        Me.lblFaturamento.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblFaturamento.AutoSize = True
        Me.lblFaturamento.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFaturamento.Location = New System.Drawing.Point(3, 37)
        Me.lblFaturamento.Name = "lblFaturamento"
        Me.lblFaturamento.Size = New System.Drawing.Size(57, 15)
        Me.lblFaturamento.TabIndex = 4
        Me.lblFaturamento.Text = "Faturam.:"
        '
        'cmbTipoDesconto
        '
        Me.tlpGrupo.SetColumnSpan(Me.cmbTipoDesconto, 3)
        Me.cmbTipoDesconto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbTipoDesconto.FormattingEnabled = True
        Me.cmbTipoDesconto.Location = New System.Drawing.Point(210, 8)
        Me.cmbTipoDesconto.Name = "cmbTipoDesconto"
        Me.cmbTipoDesconto.Size = New System.Drawing.Size(172, 21)
        Me.cmbTipoDesconto.TabIndex = 3
        '
        'lblReferencia
        '
        Me.lblReferencia.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblReferencia.AutoSize = True
        Me.lblReferencia.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferencia.Location = New System.Drawing.Point(139, 37)
        Me.lblReferencia.Name = "lblReferencia"
        Me.lblReferencia.Size = New System.Drawing.Size(65, 15)
        Me.lblReferencia.TabIndex = 6
        Me.lblReferencia.Text = "Referência:"
        '
        'lblValor
        '
        Me.lblValor.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblValor.AutoSize = True
        Me.lblValor.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValor.Location = New System.Drawing.Point(283, 37)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(36, 15)
        Me.lblValor.TabIndex = 8
        Me.lblValor.Text = "Valor:"
        '
        'dtpReferencia
        '
        Me.dtpReferencia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpReferencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpReferencia.Location = New System.Drawing.Point(210, 35)
        Me.dtpReferencia.Name = "dtpReferencia"
        Me.dtpReferencia.Size = New System.Drawing.Size(67, 20)
        Me.dtpReferencia.TabIndex = 7
        '
        'dtpFaturamento
        '
        Me.dtpFaturamento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtpFaturamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.dtpFaturamento.Location = New System.Drawing.Point(66, 35)
        Me.dtpFaturamento.Name = "dtpFaturamento"
        Me.dtpFaturamento.Size = New System.Drawing.Size(67, 20)
        Me.dtpFaturamento.TabIndex = 5
        '
        'txtValor
        '
        Me.txtValor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtValor.Location = New System.Drawing.Point(325, 35)
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(57, 20)
        Me.txtValor.TabIndex = 9
        Me.txtValor.Tag = "Valor do Desconto"
        '
        'frmCadastroPercentualDescontoLivreDetalhes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(415, 195)
        Me.Controls.Add(Me.grpBeneficiario)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(431, 234)
        Me.MinimumSize = New System.Drawing.Size(431, 234)
        Me.Name = "frmCadastroPercentualDescontoLivreDetalhes"
        Me.Text = "Descontos Consumidores Livre"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.grpBeneficiario.ResumeLayout(False)
        Me.tlpGrupo.ResumeLayout(False)
        Me.tlpGrupo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btnSalvar As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btnCancelar As ToolStripButton
    Friend WithEvents grpBeneficiario As GroupBox
    Friend WithEvents tlpGrupo As TableLayoutPanel
    Friend WithEvents txtTexto As TextBox
    Friend WithEvents lblTexto As Label
    Friend WithEvents lblID As Label
    Friend WithEvents txtId As TextBox
    Friend WithEvents lblTipoDesconto As Label
    Friend WithEvents lblFaturamento As Label
    Friend WithEvents cmbTipoDesconto As ComboBox
    Friend WithEvents lblReferencia As Label
    Friend WithEvents lblValor As Label
    Friend WithEvents dtpReferencia As dtpAnoMes
    Friend WithEvents dtpFaturamento As dtpAnoMes
    Friend WithEvents txtValor As TextBox
End Class
