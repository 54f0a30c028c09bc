<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmBandeira_Detalhes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBandeira_Detalhes))
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.btnFechar = New System.Windows.Forms.Button()
        Me.panelFooter = New System.Windows.Forms.FlowLayoutPanel()
        Me.panelFooterSub = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnSalvar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.panelPrincipal = New System.Windows.Forms.Panel()
        Me.lblVigencia = New System.Windows.Forms.Label()
        Me.dtVigencia = New MetroFramework.Controls.MetroDateTime()
        Me.cmbTipoBandeira = New MetroFramework.Controls.MetroComboBox()
        Me.chkAtivo = New MetroFramework.Controls.MetroCheckBox()
        Me.lblTipoBandeira = New System.Windows.Forms.Label()
        Me.txtValor = New MetroFramework.Controls.MetroTextBox()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.panelHeader.SuspendLayout()
        Me.panelFooter.SuspendLayout()
        Me.panelFooterSub.SuspendLayout()
        Me.panelPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelHeader
        '
        Me.panelHeader.Controls.Add(Me.lblTitulo)
        Me.panelHeader.Controls.Add(Me.btnFechar)
        Me.panelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelHeader.Location = New System.Drawing.Point(0, 0)
        Me.panelHeader.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(628, 65)
        Me.panelHeader.TabIndex = 49
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI Light", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.Location = New System.Drawing.Point(12, 22)
        Me.lblTitulo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(284, 41)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Detalhes da Bandeira"
        '
        'btnFechar
        '
        Me.btnFechar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFechar.BackColor = System.Drawing.Color.Transparent
        Me.btnFechar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnFechar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFechar.FlatAppearance.BorderSize = 0
        Me.btnFechar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnFechar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnFechar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFechar.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFechar.ForeColor = System.Drawing.Color.White
        Me.btnFechar.Image = CType(resources.GetObject("btnFechar.Image"), System.Drawing.Image)
        Me.btnFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFechar.Location = New System.Drawing.Point(571, 12)
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.Size = New System.Drawing.Size(45, 42)
        Me.btnFechar.TabIndex = 8
        Me.btnFechar.TabStop = False
        Me.btnFechar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFechar.UseVisualStyleBackColor = False
        '
        'panelFooter
        '
        Me.panelFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.panelFooter.Controls.Add(Me.panelFooterSub)
        Me.panelFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelFooter.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.panelFooter.Location = New System.Drawing.Point(0, 552)
        Me.panelFooter.Margin = New System.Windows.Forms.Padding(0)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(628, 46)
        Me.panelFooter.TabIndex = 50
        '
        'panelFooterSub
        '
        Me.panelFooterSub.AutoSize = True
        Me.panelFooterSub.BackColor = System.Drawing.Color.Transparent
        Me.panelFooterSub.Controls.Add(Me.btnSalvar)
        Me.panelFooterSub.Controls.Add(Me.btnCancelar)
        Me.panelFooterSub.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelFooterSub.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.panelFooterSub.Location = New System.Drawing.Point(384, 0)
        Me.panelFooterSub.Margin = New System.Windows.Forms.Padding(0)
        Me.panelFooterSub.Name = "panelFooterSub"
        Me.panelFooterSub.Size = New System.Drawing.Size(244, 46)
        Me.panelFooterSub.TabIndex = 26
        '
        'btnSalvar
        '
        Me.btnSalvar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSalvar.BackColor = System.Drawing.Color.Transparent
        Me.btnSalvar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSalvar.FlatAppearance.BorderSize = 0
        Me.btnSalvar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalvar.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvar.ForeColor = System.Drawing.Color.White
        Me.btnSalvar.Image = CType(resources.GetObject("btnSalvar.Image"), System.Drawing.Image)
        Me.btnSalvar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSalvar.Location = New System.Drawing.Point(137, 0)
        Me.btnSalvar.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnSalvar.Name = "btnSalvar"
        Me.btnSalvar.Size = New System.Drawing.Size(107, 46)
        Me.btnSalvar.TabIndex = 0
        Me.btnSalvar.TabStop = False
        Me.btnSalvar.Text = "Salvar"
        Me.btnSalvar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSalvar.UseVisualStyleBackColor = False
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackColor = System.Drawing.Color.Transparent
        Me.btnCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCancelar.FlatAppearance.BorderSize = 0
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.Color.White
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancelar.Location = New System.Drawing.Point(3, 0)
        Me.btnCancelar.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(131, 46)
        Me.btnCancelar.TabIndex = 1
        Me.btnCancelar.TabStop = False
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'panelPrincipal
        '
        Me.panelPrincipal.AutoScroll = True
        Me.panelPrincipal.Controls.Add(Me.lblValor)
        Me.panelPrincipal.Controls.Add(Me.lblVigencia)
        Me.panelPrincipal.Controls.Add(Me.dtVigencia)
        Me.panelPrincipal.Controls.Add(Me.cmbTipoBandeira)
        Me.panelPrincipal.Controls.Add(Me.chkAtivo)
        Me.panelPrincipal.Controls.Add(Me.lblTipoBandeira)
        Me.panelPrincipal.Controls.Add(Me.txtValor)
        Me.panelPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelPrincipal.Location = New System.Drawing.Point(0, 65)
        Me.panelPrincipal.Margin = New System.Windows.Forms.Padding(0)
        Me.panelPrincipal.Name = "panelPrincipal"
        Me.panelPrincipal.Size = New System.Drawing.Size(628, 487)
        Me.panelPrincipal.TabIndex = 51
        '
        'lblVigencia
        '
        Me.lblVigencia.AutoSize = True
        Me.lblVigencia.BackColor = System.Drawing.SystemColors.Window
        Me.lblVigencia.Font = New System.Drawing.Font("Segoe UI Light", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVigencia.Location = New System.Drawing.Point(31, 97)
        Me.lblVigencia.Name = "lblVigencia"
        Me.lblVigencia.Size = New System.Drawing.Size(87, 28)
        Me.lblVigencia.TabIndex = 8
        Me.lblVigencia.Text = "Vigência:"
        '
        'dtVigencia
        '
        Me.dtVigencia.CustomFormat = "dd/MM/yyyy"
        Me.dtVigencia.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtVigencia.Location = New System.Drawing.Point(36, 128)
        Me.dtVigencia.MinimumSize = New System.Drawing.Size(0, 30)
        Me.dtVigencia.Name = "dtVigencia"
        Me.dtVigencia.Size = New System.Drawing.Size(200, 30)
        Me.dtVigencia.TabIndex = 7
        '
        'cmbTipoBandeira
        '
        Me.cmbTipoBandeira.FormattingEnabled = True
        Me.cmbTipoBandeira.ItemHeight = 24
        Me.cmbTipoBandeira.Location = New System.Drawing.Point(36, 55)
        Me.cmbTipoBandeira.Name = "cmbTipoBandeira"
        Me.cmbTipoBandeira.PromptText = "Descrição do Tipo de Bandeira."
        Me.cmbTipoBandeira.Size = New System.Drawing.Size(547, 30)
        Me.cmbTipoBandeira.TabIndex = 6
        Me.cmbTipoBandeira.Tag = "Descrição"
        Me.cmbTipoBandeira.UseSelectable = True
        '
        'chkAtivo
        '
        Me.chkAtivo.AutoSize = True
        Me.chkAtivo.FontSize = MetroFramework.MetroCheckBoxSize.Medium
        Me.chkAtivo.Location = New System.Drawing.Point(36, 180)
        Me.chkAtivo.Name = "chkAtivo"
        Me.chkAtivo.Size = New System.Drawing.Size(60, 20)
        Me.chkAtivo.TabIndex = 5
        Me.chkAtivo.Text = "Ativo"
        Me.chkAtivo.UseSelectable = True
        '
        'lblTipoBandeira
        '
        Me.lblTipoBandeira.AutoSize = True
        Me.lblTipoBandeira.BackColor = System.Drawing.SystemColors.Window
        Me.lblTipoBandeira.Font = New System.Drawing.Font("Segoe UI Light", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoBandeira.Location = New System.Drawing.Point(31, 24)
        Me.lblTipoBandeira.Name = "lblTipoBandeira"
        Me.lblTipoBandeira.Size = New System.Drawing.Size(131, 28)
        Me.lblTipoBandeira.TabIndex = 4
        Me.lblTipoBandeira.Text = "Tipo Bandeira:"
        '
        'txtValor
        '
        '
        '
        '
        Me.txtValor.CustomButton.Image = Nothing
        Me.txtValor.CustomButton.Location = New System.Drawing.Point(196, 1)
        Me.txtValor.CustomButton.Name = ""
        Me.txtValor.CustomButton.Size = New System.Drawing.Size(27, 27)
        Me.txtValor.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtValor.CustomButton.TabIndex = 1
        Me.txtValor.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtValor.CustomButton.UseSelectable = True
        Me.txtValor.CustomButton.Visible = False
        Me.txtValor.FontSize = MetroFramework.MetroTextBoxSize.Medium
        Me.txtValor.Lines = New String(-1) {}
        Me.txtValor.Location = New System.Drawing.Point(359, 129)
        Me.txtValor.MaxLength = 32767
        Me.txtValor.Name = "txtValor"
        Me.txtValor.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtValor.PromptText = "Valor da Bandeira."
        Me.txtValor.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtValor.SelectedText = ""
        Me.txtValor.SelectionLength = 0
        Me.txtValor.SelectionStart = 0
        Me.txtValor.ShortcutsEnabled = True
        Me.txtValor.Size = New System.Drawing.Size(224, 29)
        Me.txtValor.TabIndex = 3
        Me.txtValor.Tag = "Descrição"
        Me.txtValor.UseSelectable = True
        Me.txtValor.WaterMark = "Valor da Bandeira."
        Me.txtValor.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtValor.WaterMarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'lblValor
        '
        Me.lblValor.AutoSize = True
        Me.lblValor.BackColor = System.Drawing.SystemColors.Window
        Me.lblValor.Font = New System.Drawing.Font("Segoe UI Light", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValor.Location = New System.Drawing.Point(354, 97)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(59, 28)
        Me.lblValor.TabIndex = 9
        Me.lblValor.Text = "Valor:"
        '
        'frmBandeira_Detalhes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(628, 598)
        Me.Controls.Add(Me.panelPrincipal)
        Me.Controls.Add(Me.panelFooter)
        Me.Controls.Add(Me.panelHeader)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(628, 598)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(628, 598)
        Me.Name = "frmBandeira_Detalhes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        Me.panelFooter.ResumeLayout(False)
        Me.panelFooter.PerformLayout()
        Me.panelFooterSub.ResumeLayout(False)
        Me.panelPrincipal.ResumeLayout(False)
        Me.panelPrincipal.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelHeader As Panel
    Friend WithEvents lblTitulo As Label
    Public WithEvents btnFechar As Button
    Private WithEvents panelFooter As FlowLayoutPanel
    Private WithEvents panelFooterSub As FlowLayoutPanel
    Public WithEvents btnSalvar As Button
    Public WithEvents btnCancelar As Button
    Friend WithEvents panelPrincipal As Panel
    Friend WithEvents txtValor As MetroFramework.Controls.MetroTextBox
    Friend WithEvents lblTipoBandeira As Label
    Friend WithEvents chkAtivo As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents cmbTipoBandeira As MetroFramework.Controls.MetroComboBox
    Friend WithEvents lblVigencia As Label
    Friend WithEvents dtVigencia As MetroFramework.Controls.MetroDateTime
    Friend WithEvents lblValor As Label
End Class
