<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadUniGrupos_Detalhes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadUniGrupos_Detalhes))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnSalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCancelar = New System.Windows.Forms.ToolStripButton()
        Me.grpBeneficiario = New System.Windows.Forms.GroupBox()
        Me.tlpGrupo = New System.Windows.Forms.TableLayoutPanel()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.lblDescricao = New System.Windows.Forms.Label()
        Me.lblID = New System.Windows.Forms.Label()
        Me.txtId = New System.Windows.Forms.TextBox()
        Me.txtAno = New System.Windows.Forms.TextBox()
        Me.lblCodAneel = New System.Windows.Forms.Label()
        Me.txtCodAneel = New System.Windows.Forms.TextBox()
        Me.lblAno = New System.Windows.Forms.Label()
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
        Me.ToolStrip1.Size = New System.Drawing.Size(450, 54)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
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
        'grpBeneficiario
        '
        Me.grpBeneficiario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpBeneficiario.Controls.Add(Me.tlpGrupo)
        Me.grpBeneficiario.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpBeneficiario.Location = New System.Drawing.Point(12, 57)
        Me.grpBeneficiario.Name = "grpBeneficiario"
        Me.grpBeneficiario.Size = New System.Drawing.Size(426, 95)
        Me.grpBeneficiario.TabIndex = 4
        Me.grpBeneficiario.TabStop = False
        Me.grpBeneficiario.Text = "Dados do Grupo"
        '
        'tlpGrupo
        '
        Me.tlpGrupo.ColumnCount = 6
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpGrupo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tlpGrupo.Controls.Add(Me.txtDescricao, 1, 2)
        Me.tlpGrupo.Controls.Add(Me.lblDescricao, 0, 2)
        Me.tlpGrupo.Controls.Add(Me.lblID, 0, 1)
        Me.tlpGrupo.Controls.Add(Me.txtId, 1, 1)
        Me.tlpGrupo.Controls.Add(Me.lblCodAneel, 2, 1)
        Me.tlpGrupo.Controls.Add(Me.txtCodAneel, 3, 1)
        Me.tlpGrupo.Controls.Add(Me.lblAno, 4, 1)
        Me.tlpGrupo.Controls.Add(Me.txtAno, 5, 1)
        Me.tlpGrupo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpGrupo.Location = New System.Drawing.Point(3, 16)
        Me.tlpGrupo.Name = "tlpGrupo"
        Me.tlpGrupo.RowCount = 4
        Me.tlpGrupo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.tlpGrupo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpGrupo.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpGrupo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpGrupo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpGrupo.Size = New System.Drawing.Size(420, 76)
        Me.tlpGrupo.TabIndex = 32
        '
        'txtDescricao
        '
        Me.txtDescricao.AccessibleDescription = ""
        Me.tlpGrupo.SetColumnSpan(Me.txtDescricao, 5)
        Me.txtDescricao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDescricao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricao.Location = New System.Drawing.Point(67, 34)
        Me.txtDescricao.MaxLength = 250
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(350, 20)
        Me.txtDescricao.TabIndex = 7
        Me.txtDescricao.Tag = "Endereço do Beneficiário"
        '
        'lblDescricao
        '
        Me.lblDescricao.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblDescricao.AutoSize = True
        Me.lblDescricao.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblDescricao.Location = New System.Drawing.Point(3, 36)
        Me.lblDescricao.Name = "lblDescricao"
        Me.lblDescricao.Size = New System.Drawing.Size(58, 15)
        Me.lblDescricao.TabIndex = 6
        Me.lblDescricao.Text = "Descrição"
        '
        'lblID
        '
        Me.lblID.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblID.AutoSize = True
        Me.lblID.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblID.Location = New System.Drawing.Point(40, 10)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(21, 15)
        Me.lblID.TabIndex = 17
        Me.lblID.Text = "ID:"
        '
        'txtId
        '
        Me.txtId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtId.Enabled = False
        Me.txtId.Location = New System.Drawing.Point(67, 8)
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.Size = New System.Drawing.Size(70, 20)
        Me.txtId.TabIndex = 18
        '
        'txtAno
        '
        Me.txtAno.AccessibleDescription = ""
        Me.txtAno.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAno.Location = New System.Drawing.Point(345, 8)
        Me.txtAno.MaxLength = 10
        Me.txtAno.Name = "txtAno"
        Me.txtAno.Size = New System.Drawing.Size(72, 20)
        Me.txtAno.TabIndex = 13
        Me.txtAno.Tag = "Número do Benefício"
        '
        'lblCodAneel
        '
        Me.lblCodAneel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblCodAneel.AutoSize = True
        Me.lblCodAneel.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblCodAneel.Location = New System.Drawing.Point(143, 10)
        Me.lblCodAneel.Name = "lblCodAneel"
        Me.lblCodAneel.Size = New System.Drawing.Size(82, 15)
        Me.lblCodAneel.TabIndex = 4
        Me.lblCodAneel.Text = "Código Aneel:"
        '
        'txtCodAneel
        '
        Me.txtCodAneel.AccessibleDescription = ""
        Me.txtCodAneel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodAneel.Location = New System.Drawing.Point(231, 8)
        Me.txtCodAneel.MaxLength = 250
        Me.txtCodAneel.Name = "txtCodAneel"
        Me.txtCodAneel.Size = New System.Drawing.Size(70, 20)
        Me.txtCodAneel.TabIndex = 5
        Me.txtCodAneel.Tag = "Nome do Beneficiário"
        '
        'lblAno
        '
        Me.lblAno.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblAno.AutoSize = True
        Me.lblAno.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno.Location = New System.Drawing.Point(307, 10)
        Me.lblAno.Name = "lblAno"
        Me.lblAno.Size = New System.Drawing.Size(32, 15)
        Me.lblAno.TabIndex = 0
        Me.lblAno.Text = "Ano:"
        '
        'frmCadUniGrupos_Detalhes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 157)
        Me.Controls.Add(Me.grpBeneficiario)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCadUniGrupos_Detalhes"
        Me.Text = "Controle CadUnico (Grupos) - Detalhes"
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
    Friend WithEvents txtDescricao As TextBox
    Friend WithEvents lblDescricao As Label
    Friend WithEvents lblID As Label
    Friend WithEvents txtId As TextBox
    Friend WithEvents txtAno As TextBox
    Friend WithEvents lblCodAneel As Label
    Friend WithEvents txtCodAneel As TextBox
    Friend WithEvents lblAno As Label
End Class
