<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmConfiguracaoEmail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfiguracaoEmail))
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.RoundRectGroupBox1 = New dalmera.UI.Desktop.RoundRectGroupBox()
        Me.tlpPrincipal = New System.Windows.Forms.TableLayoutPanel()
        Me.lblServidorEmail = New System.Windows.Forms.Label()
        Me.cmbServidorEmail = New System.Windows.Forms.ComboBox()
        Me.lblServidorSMTP = New System.Windows.Forms.Label()
        Me.txtServidorSMTP = New System.Windows.Forms.TextBox()
        Me.lblEmailRemetente = New System.Windows.Forms.Label()
        Me.lblEmailTeste = New System.Windows.Forms.Label()
        Me.txtEmailRemetente = New System.Windows.Forms.TextBox()
        Me.txtEmailTeste = New System.Windows.Forms.TextBox()
        Me.pbxToken = New System.Windows.Forms.PictureBox()
        Me.lblToken = New System.Windows.Forms.Label()
        Me.lblReautorizar = New System.Windows.Forms.LinkLabel()
        Me.lblPorta = New System.Windows.Forms.Label()
        Me.txtPorta = New System.Windows.Forms.TextBox()
        Me.chkSSL = New System.Windows.Forms.CheckBox()
        Me.lblSenha = New System.Windows.Forms.Label()
        Me.txtSenha = New System.Windows.Forms.TextBox()
        Me.lblEnviarTeste = New System.Windows.Forms.LinkLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnSalvar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.chkUsuario = New System.Windows.Forms.CheckBox()
        Me.txtUsuario = New System.Windows.Forms.TextBox()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RoundRectGroupBox1.SuspendLayout()
        Me.tlpPrincipal.SuspendLayout()
        CType(Me.pbxToken, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelHeader
        '
        Me.panelHeader.BackColor = System.Drawing.SystemColors.Control
        Me.panelHeader.BackgroundImage = CType(resources.GetObject("panelHeader.BackgroundImage"), System.Drawing.Image)
        Me.panelHeader.Controls.Add(Me.pbxHeader)
        Me.panelHeader.Controls.Add(Me.lblHeader)
        Me.panelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelHeader.Location = New System.Drawing.Point(0, 0)
        Me.panelHeader.Name = "panelHeader"
        Me.panelHeader.Size = New System.Drawing.Size(397, 57)
        Me.panelHeader.TabIndex = 34
        '
        'pbxHeader
        '
        Me.pbxHeader.BackColor = System.Drawing.Color.Transparent
        Me.pbxHeader.Image = My.Resources.Resources.email
        Me.pbxHeader.InitialImage = Nothing
        Me.pbxHeader.Location = New System.Drawing.Point(3, 3)
        Me.pbxHeader.Name = "pbxHeader"
        Me.pbxHeader.Size = New System.Drawing.Size(60, 45)
        Me.pbxHeader.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxHeader.TabIndex = 1
        Me.pbxHeader.TabStop = False
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblHeader.AutoSize = True
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblHeader.Location = New System.Drawing.Point(69, 13)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(238, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Configuração de E-mail"
        '
        'RoundRectGroupBox1
        '
        Me.RoundRectGroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RoundRectGroupBox1.Controls.Add(Me.tlpPrincipal)
        Me.RoundRectGroupBox1.Location = New System.Drawing.Point(12, 63)
        Me.RoundRectGroupBox1.Name = "RoundRectGroupBox1"
        Me.RoundRectGroupBox1.Size = New System.Drawing.Size(373, 357)
        Me.RoundRectGroupBox1.TabIndex = 35
        Me.RoundRectGroupBox1.TabStop = False
        Me.RoundRectGroupBox1.Text = "RoundRectGroupBox1"
        '
        'tlpPrincipal
        '
        Me.tlpPrincipal.ColumnCount = 4
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 51.48936!))
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.51064!))
        Me.tlpPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpPrincipal.Controls.Add(Me.lblServidorEmail, 0, 0)
        Me.tlpPrincipal.Controls.Add(Me.cmbServidorEmail, 0, 1)
        Me.tlpPrincipal.Controls.Add(Me.lblServidorSMTP, 0, 3)
        Me.tlpPrincipal.Controls.Add(Me.txtServidorSMTP, 0, 4)
        Me.tlpPrincipal.Controls.Add(Me.lblEmailRemetente, 0, 6)
        Me.tlpPrincipal.Controls.Add(Me.lblEmailTeste, 0, 11)
        Me.tlpPrincipal.Controls.Add(Me.txtEmailRemetente, 0, 7)
        Me.tlpPrincipal.Controls.Add(Me.txtEmailTeste, 0, 12)
        Me.tlpPrincipal.Controls.Add(Me.pbxToken, 0, 2)
        Me.tlpPrincipal.Controls.Add(Me.lblToken, 1, 2)
        Me.tlpPrincipal.Controls.Add(Me.lblReautorizar, 3, 2)
        Me.tlpPrincipal.Controls.Add(Me.lblPorta, 3, 3)
        Me.tlpPrincipal.Controls.Add(Me.txtPorta, 3, 4)
        Me.tlpPrincipal.Controls.Add(Me.chkSSL, 0, 5)
        Me.tlpPrincipal.Controls.Add(Me.lblSenha, 0, 9)
        Me.tlpPrincipal.Controls.Add(Me.txtSenha, 0, 10)
        Me.tlpPrincipal.Controls.Add(Me.lblEnviarTeste, 3, 14)
        Me.tlpPrincipal.Controls.Add(Me.Panel1, 0, 17)
        Me.tlpPrincipal.Controls.Add(Me.chkUsuario, 0, 8)
        Me.tlpPrincipal.Controls.Add(Me.txtUsuario, 2, 8)
        Me.tlpPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpPrincipal.Location = New System.Drawing.Point(3, 16)
        Me.tlpPrincipal.Name = "tlpPrincipal"
        Me.tlpPrincipal.RowCount = 18
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpPrincipal.Size = New System.Drawing.Size(367, 338)
        Me.tlpPrincipal.TabIndex = 0
        '
        'lblServidorEmail
        '
        Me.lblServidorEmail.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblServidorEmail.AutoSize = True
        Me.tlpPrincipal.SetColumnSpan(Me.lblServidorEmail, 2)
        Me.lblServidorEmail.Location = New System.Drawing.Point(3, 0)
        Me.lblServidorEmail.Name = "lblServidorEmail"
        Me.lblServidorEmail.Size = New System.Drawing.Size(95, 13)
        Me.lblServidorEmail.TabIndex = 0
        Me.lblServidorEmail.Text = "Servidor de E-mail:"
        Me.lblServidorEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbServidorEmail
        '
        Me.tlpPrincipal.SetColumnSpan(Me.cmbServidorEmail, 4)
        Me.cmbServidorEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbServidorEmail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServidorEmail.FormattingEnabled = True
        Me.cmbServidorEmail.Location = New System.Drawing.Point(3, 16)
        Me.cmbServidorEmail.Name = "cmbServidorEmail"
        Me.cmbServidorEmail.Size = New System.Drawing.Size(361, 21)
        Me.cmbServidorEmail.TabIndex = 1
        '
        'lblServidorSMTP
        '
        Me.lblServidorSMTP.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblServidorSMTP.AutoSize = True
        Me.tlpPrincipal.SetColumnSpan(Me.lblServidorSMTP, 2)
        Me.lblServidorSMTP.Location = New System.Drawing.Point(3, 61)
        Me.lblServidorSMTP.Name = "lblServidorSMTP"
        Me.lblServidorSMTP.Size = New System.Drawing.Size(82, 13)
        Me.lblServidorSMTP.TabIndex = 2
        Me.lblServidorSMTP.Text = "Servidor SMTP:"
        Me.lblServidorSMTP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtServidorSMTP
        '
        Me.tlpPrincipal.SetColumnSpan(Me.txtServidorSMTP, 3)
        Me.txtServidorSMTP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtServidorSMTP.Location = New System.Drawing.Point(3, 77)
        Me.txtServidorSMTP.Name = "txtServidorSMTP"
        Me.txtServidorSMTP.Size = New System.Drawing.Size(248, 20)
        Me.txtServidorSMTP.TabIndex = 3
        '
        'lblEmailRemetente
        '
        Me.lblEmailRemetente.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEmailRemetente.AutoSize = True
        Me.tlpPrincipal.SetColumnSpan(Me.lblEmailRemetente, 2)
        Me.lblEmailRemetente.Location = New System.Drawing.Point(3, 123)
        Me.lblEmailRemetente.Name = "lblEmailRemetente"
        Me.lblEmailRemetente.Size = New System.Drawing.Size(68, 13)
        Me.lblEmailRemetente.TabIndex = 6
        Me.lblEmailRemetente.Text = "E-mail Envio:"
        Me.lblEmailRemetente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEmailTeste
        '
        Me.lblEmailTeste.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblEmailTeste.AutoSize = True
        Me.tlpPrincipal.SetColumnSpan(Me.lblEmailTeste, 2)
        Me.lblEmailTeste.Location = New System.Drawing.Point(3, 227)
        Me.lblEmailTeste.Name = "lblEmailTeste"
        Me.lblEmailTeste.Size = New System.Drawing.Size(68, 13)
        Me.lblEmailTeste.TabIndex = 7
        Me.lblEmailTeste.Text = "E-mail Teste:"
        Me.lblEmailTeste.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmailRemetente
        '
        Me.tlpPrincipal.SetColumnSpan(Me.txtEmailRemetente, 4)
        Me.txtEmailRemetente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEmailRemetente.Location = New System.Drawing.Point(3, 139)
        Me.txtEmailRemetente.Name = "txtEmailRemetente"
        Me.txtEmailRemetente.Size = New System.Drawing.Size(361, 20)
        Me.txtEmailRemetente.TabIndex = 8
        '
        'txtEmailTeste
        '
        Me.tlpPrincipal.SetColumnSpan(Me.txtEmailTeste, 4)
        Me.txtEmailTeste.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtEmailTeste.Location = New System.Drawing.Point(3, 243)
        Me.txtEmailTeste.Name = "txtEmailTeste"
        Me.txtEmailTeste.Size = New System.Drawing.Size(361, 20)
        Me.txtEmailTeste.TabIndex = 9
        '
        'pbxToken
        '
        Me.pbxToken.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbxToken.Image = My.Resources.Resources.cancel
        Me.pbxToken.Location = New System.Drawing.Point(3, 43)
        Me.pbxToken.Name = "pbxToken"
        Me.pbxToken.Size = New System.Drawing.Size(15, 15)
        Me.pbxToken.TabIndex = 5
        Me.pbxToken.TabStop = False
        '
        'lblToken
        '
        Me.lblToken.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblToken.AutoSize = True
        Me.lblToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblToken.Location = New System.Drawing.Point(24, 44)
        Me.lblToken.Name = "lblToken"
        Me.lblToken.Size = New System.Drawing.Size(105, 13)
        Me.lblToken.TabIndex = 4
        Me.lblToken.Text = "Token Não Validado"
        Me.lblToken.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblReautorizar
        '
        Me.lblReautorizar.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblReautorizar.AutoSize = True
        Me.lblReautorizar.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblReautorizar.Location = New System.Drawing.Point(294, 44)
        Me.lblReautorizar.Name = "lblReautorizar"
        Me.lblReautorizar.Size = New System.Drawing.Size(70, 13)
        Me.lblReautorizar.TabIndex = 11
        Me.lblReautorizar.TabStop = True
        Me.lblReautorizar.Text = "Reautorizar..."
        '
        'lblPorta
        '
        Me.lblPorta.AutoSize = True
        Me.lblPorta.Location = New System.Drawing.Point(257, 61)
        Me.lblPorta.Name = "lblPorta"
        Me.lblPorta.Size = New System.Drawing.Size(35, 13)
        Me.lblPorta.TabIndex = 12
        Me.lblPorta.Text = "Porta:"
        '
        'txtPorta
        '
        Me.txtPorta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPorta.Location = New System.Drawing.Point(257, 77)
        Me.txtPorta.Name = "txtPorta"
        Me.txtPorta.Size = New System.Drawing.Size(107, 20)
        Me.txtPorta.TabIndex = 13
        '
        'chkSSL
        '
        Me.chkSSL.AutoSize = True
        Me.tlpPrincipal.SetColumnSpan(Me.chkSSL, 3)
        Me.chkSSL.Location = New System.Drawing.Point(3, 103)
        Me.chkSSL.Name = "chkSSL"
        Me.chkSSL.Size = New System.Drawing.Size(130, 17)
        Me.chkSSL.TabIndex = 14
        Me.chkSSL.Text = "Conectar usando SSL"
        Me.chkSSL.UseVisualStyleBackColor = True
        '
        'lblSenha
        '
        Me.lblSenha.AutoSize = True
        Me.tlpPrincipal.SetColumnSpan(Me.lblSenha, 2)
        Me.lblSenha.Location = New System.Drawing.Point(3, 188)
        Me.lblSenha.Name = "lblSenha"
        Me.lblSenha.Size = New System.Drawing.Size(41, 13)
        Me.lblSenha.TabIndex = 16
        Me.lblSenha.Text = "Senha:"
        '
        'txtSenha
        '
        Me.tlpPrincipal.SetColumnSpan(Me.txtSenha, 4)
        Me.txtSenha.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSenha.Location = New System.Drawing.Point(3, 204)
        Me.txtSenha.Name = "txtSenha"
        Me.txtSenha.Size = New System.Drawing.Size(361, 20)
        Me.txtSenha.TabIndex = 17
        Me.txtSenha.UseSystemPasswordChar = True
        '
        'lblEnviarTeste
        '
        Me.lblEnviarTeste.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEnviarTeste.AutoSize = True
        Me.lblEnviarTeste.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblEnviarTeste.Location = New System.Drawing.Point(261, 266)
        Me.lblEnviarTeste.Name = "lblEnviarTeste"
        Me.lblEnviarTeste.Size = New System.Drawing.Size(103, 13)
        Me.lblEnviarTeste.TabIndex = 18
        Me.lblEnviarTeste.TabStop = True
        Me.lblEnviarTeste.Text = "Enviar e-mail Teste.."
        '
        'Panel1
        '
        Me.tlpPrincipal.SetColumnSpan(Me.Panel1, 4)
        Me.Panel1.Controls.Add(Me.btnSalvar)
        Me.Panel1.Controls.Add(Me.btnCancelar)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 303)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(361, 32)
        Me.Panel1.TabIndex = 21
        '
        'btnSalvar
        '
        Me.btnSalvar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSalvar.Location = New System.Drawing.Point(211, 0)
        Me.btnSalvar.Name = "btnSalvar"
        Me.btnSalvar.Size = New System.Drawing.Size(75, 32)
        Me.btnSalvar.TabIndex = 22
        Me.btnSalvar.Text = "Salvar"
        Me.btnSalvar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCancelar.Location = New System.Drawing.Point(286, 0)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(75, 32)
        Me.btnCancelar.TabIndex = 21
        Me.btnCancelar.Text = "Cancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'chkUsuario
        '
        Me.chkUsuario.AutoSize = True
        Me.tlpPrincipal.SetColumnSpan(Me.chkUsuario, 2)
        Me.chkUsuario.Location = New System.Drawing.Point(3, 165)
        Me.chkUsuario.Name = "chkUsuario"
        Me.chkUsuario.Size = New System.Drawing.Size(134, 17)
        Me.chkUsuario.TabIndex = 22
        Me.chkUsuario.Text = "Usar usuário para login"
        Me.chkUsuario.UseVisualStyleBackColor = True
        '
        'txtUsuario
        '
        Me.txtUsuario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtUsuario.Enabled = False
        Me.txtUsuario.Location = New System.Drawing.Point(144, 165)
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.Size = New System.Drawing.Size(107, 20)
        Me.txtUsuario.TabIndex = 23
        '
        'frmConfiguracaoEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(397, 432)
        Me.Controls.Add(Me.RoundRectGroupBox1)
        Me.Controls.Add(Me.panelHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmConfiguracaoEmail"
        Me.Text = "Configuração de E-mail"
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RoundRectGroupBox1.ResumeLayout(False)
        Me.tlpPrincipal.ResumeLayout(False)
        Me.tlpPrincipal.PerformLayout()
        CType(Me.pbxToken, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelHeader As FlowLayoutPanel
    Friend WithEvents pbxHeader As PictureBox
    Friend WithEvents lblHeader As Label
    Friend WithEvents RoundRectGroupBox1 As RoundRectGroupBox
    Friend WithEvents tlpPrincipal As TableLayoutPanel
    Friend WithEvents lblServidorEmail As Label
    Friend WithEvents cmbServidorEmail As ComboBox
    Friend WithEvents lblServidorSMTP As Label
    Friend WithEvents txtServidorSMTP As TextBox
    Friend WithEvents lblToken As Label
    Friend WithEvents pbxToken As PictureBox
    Friend WithEvents lblEmailRemetente As Label
    Friend WithEvents lblEmailTeste As Label
    Friend WithEvents txtEmailRemetente As TextBox
    Friend WithEvents txtEmailTeste As TextBox
    Friend WithEvents lblReautorizar As LinkLabel
    Friend WithEvents lblPorta As Label
    Friend WithEvents txtPorta As TextBox
    Friend WithEvents chkSSL As CheckBox
    Friend WithEvents lblSenha As Label
    Friend WithEvents txtSenha As TextBox
    Friend WithEvents lblEnviarTeste As LinkLabel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnSalvar As Button
    Friend WithEvents btnCancelar As Button
    Friend WithEvents chkUsuario As CheckBox
    Friend WithEvents txtUsuario As TextBox
End Class
