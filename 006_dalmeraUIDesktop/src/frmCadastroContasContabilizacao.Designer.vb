<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCadastroContasContabilizacao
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroContasContabilizacao))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbClasse = New System.Windows.Forms.ComboBox()
        Me.gbAssociados = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.mskConta_A_DEBITO = New System.Windows.Forms.MaskedTextBox()
        Me.mskConta_A_CREDITO = New System.Windows.Forms.MaskedTextBox()
        Me.gbNAssociados = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.mskConta_NA_DEBITO = New System.Windows.Forms.MaskedTextBox()
        Me.mskConta_NA_CREDITO = New System.Windows.Forms.MaskedTextBox()
        Me.lblCodigoPrincipal = New System.Windows.Forms.Label()
        Me.gbCadastro = New System.Windows.Forms.GroupBox()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btSalvar = New System.Windows.Forms.ToolStripButton()
        Me.btLimpar = New System.Windows.Forms.ToolStripButton()
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.lblIdTipoServico = New System.Windows.Forms.Label()
        Me.lblDescricaoTipoServico = New System.Windows.Forms.Label()
        Me.gbExportacao = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.gbArquivo = New System.Windows.Forms.GroupBox()
        Me.btArquivo = New System.Windows.Forms.Button()
        Me.txtArquivo = New System.Windows.Forms.TextBox()
        Me.gbMesAno = New System.Windows.Forms.GroupBox()
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
        Me.btExportarExcel = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.gbAssociados.SuspendLayout()
        Me.gbNAssociados.SuspendLayout()
        Me.gbCadastro.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.gbExportacao.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbArquivo.SuspendLayout()
        Me.gbMesAno.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Descrição:"
        '
        'cmbClasse
        '
        Me.cmbClasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClasse.FormattingEnabled = True
        Me.cmbClasse.Location = New System.Drawing.Point(91, 19)
        Me.cmbClasse.Name = "cmbClasse"
        Me.cmbClasse.Size = New System.Drawing.Size(557, 21)
        Me.cmbClasse.TabIndex = 1
        '
        'gbAssociados
        '
        Me.gbAssociados.Controls.Add(Me.Label5)
        Me.gbAssociados.Controls.Add(Me.Label7)
        Me.gbAssociados.Controls.Add(Me.mskConta_A_DEBITO)
        Me.gbAssociados.Controls.Add(Me.mskConta_A_CREDITO)
        Me.gbAssociados.Location = New System.Drawing.Point(338, 45)
        Me.gbAssociados.Name = "gbAssociados"
        Me.gbAssociados.Size = New System.Drawing.Size(321, 76)
        Me.gbAssociados.TabIndex = 3
        Me.gbAssociados.TabStop = False
        Me.gbAssociados.Text = "Associados"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Crédito:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Débito:"
        '
        'mskConta_A_DEBITO
        '
        Me.mskConta_A_DEBITO.Location = New System.Drawing.Point(85, 19)
        Me.mskConta_A_DEBITO.Name = "mskConta_A_DEBITO"
        Me.mskConta_A_DEBITO.Size = New System.Drawing.Size(225, 20)
        Me.mskConta_A_DEBITO.TabIndex = 1
        '
        'mskConta_A_CREDITO
        '
        Me.mskConta_A_CREDITO.Location = New System.Drawing.Point(85, 45)
        Me.mskConta_A_CREDITO.Name = "mskConta_A_CREDITO"
        Me.mskConta_A_CREDITO.Size = New System.Drawing.Size(226, 20)
        Me.mskConta_A_CREDITO.TabIndex = 3
        '
        'gbNAssociados
        '
        Me.gbNAssociados.Controls.Add(Me.Label4)
        Me.gbNAssociados.Controls.Add(Me.Label2)
        Me.gbNAssociados.Controls.Add(Me.mskConta_NA_DEBITO)
        Me.gbNAssociados.Controls.Add(Me.mskConta_NA_CREDITO)
        Me.gbNAssociados.Location = New System.Drawing.Point(11, 45)
        Me.gbNAssociados.Name = "gbNAssociados"
        Me.gbNAssociados.Size = New System.Drawing.Size(321, 75)
        Me.gbNAssociados.TabIndex = 2
        Me.gbNAssociados.TabStop = False
        Me.gbNAssociados.Text = "Não Associados"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Crédito:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Débito:"
        '
        'mskConta_NA_DEBITO
        '
        Me.mskConta_NA_DEBITO.Location = New System.Drawing.Point(84, 19)
        Me.mskConta_NA_DEBITO.Name = "mskConta_NA_DEBITO"
        Me.mskConta_NA_DEBITO.Size = New System.Drawing.Size(225, 20)
        Me.mskConta_NA_DEBITO.TabIndex = 1
        '
        'mskConta_NA_CREDITO
        '
        Me.mskConta_NA_CREDITO.Location = New System.Drawing.Point(84, 45)
        Me.mskConta_NA_CREDITO.Name = "mskConta_NA_CREDITO"
        Me.mskConta_NA_CREDITO.Size = New System.Drawing.Size(226, 20)
        Me.mskConta_NA_CREDITO.TabIndex = 3
        '
        'lblCodigoPrincipal
        '
        Me.lblCodigoPrincipal.AutoSize = True
        Me.lblCodigoPrincipal.Location = New System.Drawing.Point(20, 60)
        Me.lblCodigoPrincipal.Name = "lblCodigoPrincipal"
        Me.lblCodigoPrincipal.Size = New System.Drawing.Size(0, 13)
        Me.lblCodigoPrincipal.TabIndex = 5
        Me.lblCodigoPrincipal.Visible = False
        '
        'gbCadastro
        '
        Me.gbCadastro.Controls.Add(Me.cmbClasse)
        Me.gbCadastro.Controls.Add(Me.gbNAssociados)
        Me.gbCadastro.Controls.Add(Me.gbAssociados)
        Me.gbCadastro.Controls.Add(Me.Label1)
        Me.gbCadastro.Location = New System.Drawing.Point(23, 110)
        Me.gbCadastro.Name = "gbCadastro"
        Me.gbCadastro.Size = New System.Drawing.Size(674, 141)
        Me.gbCadastro.TabIndex = 2
        Me.gbCadastro.TabStop = False
        '
        'cmbTipo
        '
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Location = New System.Drawing.Point(114, 83)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(557, 21)
        Me.cmbTipo.TabIndex = 1
        '
        'lblTipo
        '
        Me.lblTipo.AutoSize = True
        Me.lblTipo.Location = New System.Drawing.Point(40, 84)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Size = New System.Drawing.Size(68, 13)
        Me.lblTipo.TabIndex = 0
        Me.lblTipo.Text = "Tipo Receita"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btSalvar, Me.btLimpar, Me.separador1, Me.btFechar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(722, 54)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btSalvar
        '
        Me.btSalvar.Image = My.Resources.Resources.accept
        Me.btSalvar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btSalvar.Name = "btSalvar"
        Me.btSalvar.Size = New System.Drawing.Size(42, 51)
        Me.btSalvar.Text = "&Salvar"
        Me.btSalvar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btSalvar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btLimpar
        '
        Me.btLimpar.Image = My.Resources.Resources.remove
        Me.btLimpar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btLimpar.Name = "btLimpar"
        Me.btLimpar.Size = New System.Drawing.Size(48, 51)
        Me.btLimpar.Text = "&Limpar"
        Me.btLimpar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btLimpar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'separador1
        '
        Me.separador1.Name = "separador1"
        Me.separador1.Size = New System.Drawing.Size(6, 54)
        '
        'btFechar
        '
        Me.btFechar.Image = CType(resources.GetObject("btFechar.Image"), System.Drawing.Image)
        Me.btFechar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(46, 51)
        Me.btFechar.Text = "&Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'lblIdTipoServico
        '
        Me.lblIdTipoServico.AutoSize = True
        Me.lblIdTipoServico.Location = New System.Drawing.Point(60, 60)
        Me.lblIdTipoServico.Name = "lblIdTipoServico"
        Me.lblIdTipoServico.Size = New System.Drawing.Size(0, 13)
        Me.lblIdTipoServico.TabIndex = 7
        Me.lblIdTipoServico.Visible = False
        '
        'lblDescricaoTipoServico
        '
        Me.lblDescricaoTipoServico.AutoSize = True
        Me.lblDescricaoTipoServico.Location = New System.Drawing.Point(40, 60)
        Me.lblDescricaoTipoServico.Name = "lblDescricaoTipoServico"
        Me.lblDescricaoTipoServico.Size = New System.Drawing.Size(0, 13)
        Me.lblDescricaoTipoServico.TabIndex = 6
        Me.lblDescricaoTipoServico.Visible = False
        '
        'gbExportacao
        '
        Me.gbExportacao.Controls.Add(Me.TableLayoutPanel1)
        Me.gbExportacao.Location = New System.Drawing.Point(23, 257)
        Me.gbExportacao.Name = "gbExportacao"
        Me.gbExportacao.Size = New System.Drawing.Size(674, 83)
        Me.gbExportacao.TabIndex = 4
        Me.gbExportacao.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.gbArquivo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.gbMesAno, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btExportarExcel, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 17)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(656, 53)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'gbArquivo
        '
        Me.gbArquivo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gbArquivo.Controls.Add(Me.btArquivo)
        Me.gbArquivo.Controls.Add(Me.txtArquivo)
        Me.gbArquivo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbArquivo.Location = New System.Drawing.Point(104, 3)
        Me.gbArquivo.Name = "gbArquivo"
        Me.gbArquivo.Size = New System.Drawing.Size(493, 47)
        Me.gbArquivo.TabIndex = 1
        Me.gbArquivo.TabStop = False
        Me.gbArquivo.Text = "Arquivo"
        '
        'btArquivo
        '
        Me.btArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.btArquivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btArquivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btArquivo.Image = CType(resources.GetObject("btArquivo.Image"), System.Drawing.Image)
        Me.btArquivo.Location = New System.Drawing.Point(6, 16)
        Me.btArquivo.Name = "btArquivo"
        Me.btArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btArquivo.Size = New System.Drawing.Size(28, 25)
        Me.btArquivo.TabIndex = 0
        Me.btArquivo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btArquivo.UseVisualStyleBackColor = False
        '
        'txtArquivo
        '
        Me.txtArquivo.AcceptsReturn = True
        Me.txtArquivo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtArquivo.BackColor = System.Drawing.SystemColors.Control
        Me.txtArquivo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtArquivo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtArquivo.Location = New System.Drawing.Point(40, 16)
        Me.txtArquivo.MaxLength = 0
        Me.txtArquivo.Name = "txtArquivo"
        Me.txtArquivo.ReadOnly = True
        Me.txtArquivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtArquivo.Size = New System.Drawing.Size(447, 21)
        Me.txtArquivo.TabIndex = 1
        Me.txtArquivo.TabStop = False
        '
        'gbMesAno
        '
        Me.gbMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.gbMesAno.Controls.Add(Me.dtpMesAno)
        Me.gbMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbMesAno.Location = New System.Drawing.Point(3, 3)
        Me.gbMesAno.Name = "gbMesAno"
        Me.gbMesAno.Padding = New System.Windows.Forms.Padding(0)
        Me.gbMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbMesAno.Size = New System.Drawing.Size(95, 47)
        Me.gbMesAno.TabIndex = 0
        Me.gbMesAno.TabStop = False
        Me.gbMesAno.Text = "Mes / Ano"
        '
        'dtpMesAno
        '
        Me.dtpMesAno.CustomFormat = "MM/yyyy"
        Me.dtpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMesAno.Location = New System.Drawing.Point(10, 17)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(76, 21)
        Me.dtpMesAno.TabIndex = 0
        '
        'btExportarExcel
        '
        Me.btExportarExcel.BackColor = System.Drawing.SystemColors.Control
        Me.btExportarExcel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btExportarExcel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btExportarExcel.Image = CType(resources.GetObject("btExportarExcel.Image"), System.Drawing.Image)
        Me.btExportarExcel.Location = New System.Drawing.Point(603, 3)
        Me.btExportarExcel.MaximumSize = New System.Drawing.Size(45, 45)
        Me.btExportarExcel.MinimumSize = New System.Drawing.Size(45, 45)
        Me.btExportarExcel.Name = "btExportarExcel"
        Me.btExportarExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btExportarExcel.Size = New System.Drawing.Size(45, 45)
        Me.btExportarExcel.TabIndex = 2
        Me.btExportarExcel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btExportarExcel.UseVisualStyleBackColor = False
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(23, 363)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(631, 17)
        Me.ProgressBar.TabIndex = 17
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(23, 343)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(674, 17)
        Me.lblInfo.TabIndex = 19
        '
        'lblPerc
        '
        Me.lblPerc.BackColor = System.Drawing.Color.Transparent
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPerc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPerc.Location = New System.Drawing.Point(654, 363)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPerc.Size = New System.Drawing.Size(43, 17)
        Me.lblPerc.TabIndex = 18
        Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmCadastroContasContabilizacao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(722, 397)
        Me.ControlBox = False
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblPerc)
        Me.Controls.Add(Me.gbExportacao)
        Me.Controls.Add(Me.lblDescricaoTipoServico)
        Me.Controls.Add(Me.lblIdTipoServico)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.lblTipo)
        Me.Controls.Add(Me.gbCadastro)
        Me.Controls.Add(Me.lblCodigoPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCadastroContasContabilizacao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Contas para Contabilização"
        Me.gbAssociados.ResumeLayout(False)
        Me.gbAssociados.PerformLayout()
        Me.gbNAssociados.ResumeLayout(False)
        Me.gbNAssociados.PerformLayout()
        Me.gbCadastro.ResumeLayout(False)
        Me.gbCadastro.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.gbExportacao.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gbArquivo.ResumeLayout(False)
        Me.gbArquivo.PerformLayout()
        Me.gbMesAno.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents cmbClasse As ComboBox
    Friend WithEvents gbAssociados As GroupBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents mskConta_A_DEBITO As MaskedTextBox
    Friend WithEvents mskConta_A_CREDITO As MaskedTextBox
    Friend WithEvents gbNAssociados As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents mskConta_NA_DEBITO As MaskedTextBox
    Friend WithEvents mskConta_NA_CREDITO As MaskedTextBox
    Friend WithEvents lblCodigoPrincipal As Label
    Friend WithEvents gbCadastro As GroupBox
    Friend WithEvents cmbTipo As ComboBox
    Friend WithEvents lblTipo As Label
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btSalvar As ToolStripButton
    Friend WithEvents btLimpar As ToolStripButton
    Friend WithEvents separador1 As ToolStripSeparator
    Friend WithEvents btFechar As ToolStripButton
    Friend WithEvents lblIdTipoServico As Label
    Friend WithEvents lblDescricaoTipoServico As Label
    Friend WithEvents gbExportacao As GroupBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Public WithEvents gbMesAno As GroupBox
    Public WithEvents dtpMesAno As DateTimePicker
    Friend WithEvents gbArquivo As GroupBox
    Public WithEvents btArquivo As Button
    Public WithEvents txtArquivo As TextBox
    Public WithEvents btExportarExcel As Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblInfo As Label
    Public WithEvents lblPerc As Label
End Class
