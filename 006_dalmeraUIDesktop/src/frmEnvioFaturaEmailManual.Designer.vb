<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnvioFaturaEmailManual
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnvioFaturaEmailManual))
        Me.RoundRectGroupBox1 = New RoundRectGroupBox()
        Me.tlpDetalhes = New System.Windows.Forms.TableLayoutPanel()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblCodigoParcelamento = New System.Windows.Forms.Label()
        Me.btnConfirmar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panelHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.pbxHeader = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.RoundRectGroupBox1.SuspendLayout()
        Me.tlpDetalhes.SuspendLayout()
        Me.panelHeader.SuspendLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RoundRectGroupBox1
        '
        Me.RoundRectGroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RoundRectGroupBox1.Controls.Add(Me.tlpDetalhes)
        Me.RoundRectGroupBox1.Location = New System.Drawing.Point(12, 63)
        Me.RoundRectGroupBox1.Name = "RoundRectGroupBox1"
        Me.RoundRectGroupBox1.Size = New System.Drawing.Size(460, 71)
        Me.RoundRectGroupBox1.TabIndex = 34
        Me.RoundRectGroupBox1.TabStop = False
        Me.RoundRectGroupBox1.Text = "RoundRectGroupBox1"
        '
        'tlpDetalhes
        '
        Me.tlpDetalhes.ColumnCount = 3
        Me.tlpDetalhes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpDetalhes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpDetalhes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 51.0!))
        Me.tlpDetalhes.Controls.Add(Me.txtEmail, 1, 0)
        Me.tlpDetalhes.Controls.Add(Me.lblCodigoParcelamento, 0, 0)
        Me.tlpDetalhes.Controls.Add(Me.btnConfirmar, 2, 0)
        Me.tlpDetalhes.Controls.Add(Me.Label1, 0, 1)
        Me.tlpDetalhes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpDetalhes.Location = New System.Drawing.Point(3, 16)
        Me.tlpDetalhes.Name = "tlpDetalhes"
        Me.tlpDetalhes.RowCount = 2
        Me.tlpDetalhes.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpDetalhes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpDetalhes.Size = New System.Drawing.Size(454, 52)
        Me.tlpDetalhes.TabIndex = 20
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtEmail.Font = New System.Drawing.Font("Segoe UI", 11.25!)
        Me.txtEmail.Location = New System.Drawing.Point(132, 3)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(268, 27)
        Me.txtEmail.TabIndex = 1
        '
        'lblCodigoParcelamento
        '
        Me.lblCodigoParcelamento.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblCodigoParcelamento.AutoSize = True
        Me.lblCodigoParcelamento.Font = New System.Drawing.Font("Segoe UI", 11.25!)
        Me.lblCodigoParcelamento.Location = New System.Drawing.Point(3, 6)
        Me.lblCodigoParcelamento.Name = "lblCodigoParcelamento"
        Me.lblCodigoParcelamento.Size = New System.Drawing.Size(123, 20)
        Me.lblCodigoParcelamento.TabIndex = 0
        Me.lblCodigoParcelamento.Text = "{Digite o e-mail}:"
        '
        'btnConfirmar
        '
        Me.btnConfirmar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnConfirmar.AutoSize = True
        Me.btnConfirmar.Location = New System.Drawing.Point(406, 5)
        Me.btnConfirmar.Name = "btnConfirmar"
        Me.btnConfirmar.Size = New System.Drawing.Size(45, 23)
        Me.btnConfirmar.TabIndex = 2
        Me.btnConfirmar.Text = "OK"
        Me.btnConfirmar.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.tlpDetalhes.SetColumnSpan(Me.Label1, 3)
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(6, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(441, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Caso queira enviar para mais de um e-mail, separe os e-mails com ponto e virgula " & _
    "( ; )"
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
        Me.panelHeader.Size = New System.Drawing.Size(484, 57)
        Me.panelHeader.TabIndex = 33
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
        Me.lblHeader.Size = New System.Drawing.Size(73, 25)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "E-mail"
        '
        'frmEnvioFaturaEmailManual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(484, 146)
        Me.Controls.Add(Me.RoundRectGroupBox1)
        Me.Controls.Add(Me.panelHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(500, 185)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 185)
        Me.Name = "frmEnvioFaturaEmailManual"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "E-mail"
        Me.RoundRectGroupBox1.ResumeLayout(False)
        Me.tlpDetalhes.ResumeLayout(False)
        Me.tlpDetalhes.PerformLayout()
        Me.panelHeader.ResumeLayout(False)
        Me.panelHeader.PerformLayout()
        CType(Me.pbxHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelHeader As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pbxHeader As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents RoundRectGroupBox1 As RoundRectGroupBox
    Friend WithEvents tlpDetalhes As TableLayoutPanel
    Friend WithEvents txtEmail As TextBox
    Friend WithEvents lblCodigoParcelamento As Label
    Friend WithEvents btnConfirmar As Button
    Friend WithEvents Label1 As Label
End Class
