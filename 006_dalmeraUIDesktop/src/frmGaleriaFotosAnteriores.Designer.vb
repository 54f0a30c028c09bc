<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGaleriaFotosAnteriores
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
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.TXTUNID = New System.Windows.Forms.TextBox()
        Me.txtNomeUC = New System.Windows.Forms.TextBox()
        Me.cmdBusca = New System.Windows.Forms.Button()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblFoto = New System.Windows.Forms.Label()
        Me.pnl_miniaturas = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtocorr = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtMes = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdIMGSalvar = New System.Windows.Forms.Button()
        Me.SaveDF = New System.Windows.Forms.SaveFileDialog()
        Me.imgControlFoto = New dalmera.UI.Desktop.ImageControl()
        Me.chk_mesAberto = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(52, 7)
        Me.txtZona.Margin = New System.Windows.Forms.Padding(2)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(32, 20)
        Me.txtZona.TabIndex = 7
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(86, 7)
        Me.txtLivro.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(26, 20)
        Me.txtLivro.TabIndex = 8
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(116, 7)
        Me.txtConta.Margin = New System.Windows.Forms.Padding(2)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(44, 20)
        Me.txtConta.TabIndex = 9
        '
        'TXTUNID
        '
        Me.TXTUNID.AcceptsReturn = True
        Me.TXTUNID.BackColor = System.Drawing.SystemColors.Window
        Me.TXTUNID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXTUNID.Enabled = False
        Me.TXTUNID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXTUNID.Location = New System.Drawing.Point(10, 30)
        Me.TXTUNID.Margin = New System.Windows.Forms.Padding(2)
        Me.TXTUNID.MaxLength = 6
        Me.TXTUNID.Name = "TXTUNID"
        Me.TXTUNID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXTUNID.Size = New System.Drawing.Size(24, 20)
        Me.TXTUNID.TabIndex = 10
        Me.TXTUNID.Visible = False
        '
        'txtNomeUC
        '
        Me.txtNomeUC.AcceptsReturn = True
        Me.txtNomeUC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNomeUC.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeUC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomeUC.Enabled = False
        Me.txtNomeUC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomeUC.Location = New System.Drawing.Point(52, 30)
        Me.txtNomeUC.Margin = New System.Windows.Forms.Padding(2)
        Me.txtNomeUC.MaxLength = 6
        Me.txtNomeUC.Name = "txtNomeUC"
        Me.txtNomeUC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomeUC.Size = New System.Drawing.Size(738, 20)
        Me.txtNomeUC.TabIndex = 18
        '
        'cmdBusca
        '
        Me.cmdBusca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBusca.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBusca.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBusca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBusca.Image = My.Resources.Resources.page_search
        Me.cmdBusca.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBusca.Location = New System.Drawing.Point(816, 11)
        Me.cmdBusca.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdBusca.Name = "cmdBusca"
        Me.cmdBusca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBusca.Size = New System.Drawing.Size(100, 37)
        Me.cmdBusca.TabIndex = 19
        Me.cmdBusca.Text = "&Buscar"
        Me.cmdBusca.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBusca.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancelar.Image = My.Resources.Resources.cancel
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelar.Location = New System.Drawing.Point(938, 11)
        Me.cmdCancelar.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancelar.Size = New System.Drawing.Size(100, 37)
        Me.cmdCancelar.TabIndex = 20
        Me.cmdCancelar.Text = "&Cancelar"
        Me.cmdCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 11)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Z.l.C:"
        '
        'lblFoto
        '
        Me.lblFoto.AutoSize = True
        Me.lblFoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFoto.Location = New System.Drawing.Point(93, 106)
        Me.lblFoto.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFoto.Name = "lblFoto"
        Me.lblFoto.Size = New System.Drawing.Size(36, 13)
        Me.lblFoto.TabIndex = 24
        Me.lblFoto.Text = "Foto:"
        '
        'pnl_miniaturas
        '
        Me.pnl_miniaturas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnl_miniaturas.AutoScroll = True
        Me.pnl_miniaturas.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnl_miniaturas.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.pnl_miniaturas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_miniaturas.Location = New System.Drawing.Point(23, 124)
        Me.pnl_miniaturas.Name = "pnl_miniaturas"
        Me.pnl_miniaturas.Size = New System.Drawing.Size(106, 555)
        Me.pnl_miniaturas.TabIndex = 25
        '
        'txtocorr
        '
        Me.txtocorr.AcceptsReturn = True
        Me.txtocorr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtocorr.BackColor = System.Drawing.SystemColors.Window
        Me.txtocorr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtocorr.Enabled = False
        Me.txtocorr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtocorr.Location = New System.Drawing.Point(94, 64)
        Me.txtocorr.Margin = New System.Windows.Forms.Padding(2)
        Me.txtocorr.MaxLength = 6
        Me.txtocorr.Name = "txtocorr"
        Me.txtocorr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtocorr.Size = New System.Drawing.Size(927, 20)
        Me.txtocorr.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 64)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Ocorrência:"
        '
        'dtMes
        '
        Me.dtMes.CustomFormat = ""
        Me.dtMes.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtMes.Location = New System.Drawing.Point(201, 7)
        Me.dtMes.Name = "dtMes"
        Me.dtMes.Size = New System.Drawing.Size(115, 20)
        Me.dtMes.TabIndex = 28
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(164, 9)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Mês:"
        '
        'cmdIMGSalvar
        '
        Me.cmdIMGSalvar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdIMGSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdIMGSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIMGSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdIMGSalvar.Image = My.Resources.Resources.folder_accept
        Me.cmdIMGSalvar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdIMGSalvar.Location = New System.Drawing.Point(838, 692)
        Me.cmdIMGSalvar.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdIMGSalvar.Name = "cmdIMGSalvar"
        Me.cmdIMGSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIMGSalvar.Size = New System.Drawing.Size(200, 37)
        Me.cmdIMGSalvar.TabIndex = 30
        Me.cmdIMGSalvar.Text = "&Salvar Imagens"
        Me.cmdIMGSalvar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdIMGSalvar.UseVisualStyleBackColor = False
        '
        'imgControlFoto
        '
        Me.imgControlFoto.AllowDrop = True
        Me.imgControlFoto.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgControlFoto.AutoSize = True
        Me.imgControlFoto.Image = Nothing
        Me.imgControlFoto.initialimage = Nothing
        Me.imgControlFoto.Location = New System.Drawing.Point(141, 124)
        Me.imgControlFoto.Margin = New System.Windows.Forms.Padding(4)
        Me.imgControlFoto.Name = "imgControlFoto"
        Me.imgControlFoto.Origin = New System.Drawing.Point(0, 0)
        Me.imgControlFoto.PanButton = System.Windows.Forms.MouseButtons.Left
        Me.imgControlFoto.PanMode = True
        Me.imgControlFoto.ScrollbarsVisible = True
        Me.imgControlFoto.Size = New System.Drawing.Size(897, 550)
        Me.imgControlFoto.StretchImageToFit = False
        Me.imgControlFoto.TabIndex = 23
        Me.imgControlFoto.ZoomFactor = 1.0R
        Me.imgControlFoto.ZoomOnMouseWheel = False
        '
        'chk_mesAberto
        '
        Me.chk_mesAberto.AutoSize = True
        Me.chk_mesAberto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_mesAberto.ForeColor = System.Drawing.Color.Red
        Me.chk_mesAberto.Location = New System.Drawing.Point(342, 6)
        Me.chk_mesAberto.Name = "chk_mesAberto"
        Me.chk_mesAberto.Size = New System.Drawing.Size(113, 17)
        Me.chk_mesAberto.TabIndex = 31
        Me.chk_mesAberto.Text = "Mês em aberto "
        Me.chk_mesAberto.UseVisualStyleBackColor = True
        '
        'frmGaleriaFotosAnteriores
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1044, 740)
        Me.Controls.Add(Me.chk_mesAberto)
        Me.Controls.Add(Me.cmdIMGSalvar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtMes)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtocorr)
        Me.Controls.Add(Me.pnl_miniaturas)
        Me.Controls.Add(Me.lblFoto)
        Me.Controls.Add(Me.imgControlFoto)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.cmdBusca)
        Me.Controls.Add(Me.txtNomeUC)
        Me.Controls.Add(Me.TXTUNID)
        Me.Controls.Add(Me.txtZona)
        Me.Controls.Add(Me.txtLivro)
        Me.Controls.Add(Me.txtConta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(450, 89)
        Me.Name = "frmGaleriaFotosAnteriores"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fotos Evidência Anteriores"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    Public WithEvents TXTUNID As System.Windows.Forms.TextBox
    Public WithEvents txtNomeUC As System.Windows.Forms.TextBox
    Public WithEvents cmdBusca As System.Windows.Forms.Button
    Public WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents imgControlFoto As dalmera.UI.Desktop.ImageControl
    Friend WithEvents lblFoto As System.Windows.Forms.Label
    Friend WithEvents pnl_miniaturas As System.Windows.Forms.FlowLayoutPanel
    Public WithEvents txtocorr As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtMes As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents cmdIMGSalvar As System.Windows.Forms.Button
    Friend WithEvents SaveDF As System.Windows.Forms.SaveFileDialog
    Friend WithEvents chk_mesAberto As System.Windows.Forms.CheckBox
End Class
