Imports MetroFramework
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTipoBandeira_Detalhes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTipoBandeira_Detalhes))
        Me.panelHeader = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.btnFechar = New System.Windows.Forms.Button()
        Me.panelFooter = New System.Windows.Forms.FlowLayoutPanel()
        Me.panelFooterSub = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnSalvar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.panelPrincipal = New System.Windows.Forms.Panel()
        Me.txtDescricao = New MetroFramework.Controls.MetroTextBox()
        Me.lblDescricao = New System.Windows.Forms.Label()
        Me.chkAtivo = New MetroFramework.Controls.MetroCheckBox()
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
        Me.panelHeader.Size = New System.Drawing.Size(626, 65)
        Me.panelHeader.TabIndex = 49
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Segoe UI Light", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.Location = New System.Drawing.Point(12, 22)
        Me.lblTitulo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(389, 41)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Detalhes do Tipo de Bandeira"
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
        Me.btnFechar.Location = New System.Drawing.Point(569, 12)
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
        Me.panelFooter.Location = New System.Drawing.Point(0, 550)
        Me.panelFooter.Margin = New System.Windows.Forms.Padding(0)
        Me.panelFooter.Name = "panelFooter"
        Me.panelFooter.Size = New System.Drawing.Size(626, 46)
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
        Me.panelFooterSub.Location = New System.Drawing.Point(382, 0)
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
        Me.panelPrincipal.Controls.Add(Me.chkAtivo)
        Me.panelPrincipal.Controls.Add(Me.lblDescricao)
        Me.panelPrincipal.Controls.Add(Me.txtDescricao)
        Me.panelPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelPrincipal.Location = New System.Drawing.Point(0, 65)
        Me.panelPrincipal.Margin = New System.Windows.Forms.Padding(0)
        Me.panelPrincipal.Name = "panelPrincipal"
        Me.panelPrincipal.Size = New System.Drawing.Size(626, 485)
        Me.panelPrincipal.TabIndex = 51
        '
        'txtDescricao
        '
        '
        '
        '
        Me.txtDescricao.CustomButton.Image = Nothing
        Me.txtDescricao.CustomButton.Location = New System.Drawing.Point(524, 1)
        Me.txtDescricao.CustomButton.Name = ""
        Me.txtDescricao.CustomButton.Size = New System.Drawing.Size(27, 27)
        Me.txtDescricao.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDescricao.CustomButton.TabIndex = 1
        Me.txtDescricao.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDescricao.CustomButton.UseSelectable = True
        Me.txtDescricao.CustomButton.Visible = False
        Me.txtDescricao.FontSize = MetroFramework.MetroTextBoxSize.Medium
        Me.txtDescricao.Lines = New String(-1) {}
        Me.txtDescricao.Location = New System.Drawing.Point(36, 55)
        Me.txtDescricao.MaxLength = 32767
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDescricao.PromptText = "Descrição do Tipo de Bandeira."
        Me.txtDescricao.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDescricao.SelectedText = ""
        Me.txtDescricao.SelectionLength = 0
        Me.txtDescricao.SelectionStart = 0
        Me.txtDescricao.ShortcutsEnabled = True
        Me.txtDescricao.Size = New System.Drawing.Size(552, 29)
        Me.txtDescricao.TabIndex = 3
        Me.txtDescricao.Tag = "Descrição"
        Me.txtDescricao.UseSelectable = True
        Me.txtDescricao.WaterMark = "Descrição do Tipo de Bandeira."
        Me.txtDescricao.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDescricao.WaterMarkFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'lblDescricao
        '
        Me.lblDescricao.AutoSize = True
        Me.lblDescricao.BackColor = System.Drawing.SystemColors.Window
        Me.lblDescricao.Font = New System.Drawing.Font("Segoe UI Light", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescricao.Location = New System.Drawing.Point(31, 24)
        Me.lblDescricao.Name = "lblDescricao"
        Me.lblDescricao.Size = New System.Drawing.Size(97, 28)
        Me.lblDescricao.TabIndex = 4
        Me.lblDescricao.Text = "Descrição:"
        '
        'chkAtivo
        '
        Me.chkAtivo.AutoSize = True
        Me.chkAtivo.FontSize = MetroFramework.MetroCheckBoxSize.Medium
        Me.chkAtivo.Location = New System.Drawing.Point(36, 104)
        Me.chkAtivo.Name = "chkAtivo"
        Me.chkAtivo.Size = New System.Drawing.Size(60, 20)
        Me.chkAtivo.TabIndex = 5
        Me.chkAtivo.Text = "Ativo"
        Me.chkAtivo.UseSelectable = True
        '
        'frmTipoBandeira_Detalhes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(626, 596)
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
        Me.Name = "frmTipoBandeira_Detalhes"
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
    Friend WithEvents txtDescricao As Controls.MetroTextBox
    Friend WithEvents lblDescricao As Label
    Friend WithEvents chkAtivo As Controls.MetroCheckBox
End Class
