<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroContasRNF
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
        Me.cmd_fechar = New System.Windows.Forms.Button
        Me.cmd_Salvar = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.mskConta_NA_CREDITO_REV = New System.Windows.Forms.MaskedTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.mskConta_NA_DEBITO = New System.Windows.Forms.MaskedTextBox
        Me.mskConta_NA_DEBITO_REV = New System.Windows.Forms.MaskedTextBox
        Me.mskConta_NA_CREDITO = New System.Windows.Forms.MaskedTextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.mskConta_A_CREDITO_REV = New System.Windows.Forms.MaskedTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.mskConta_A_DEBITO = New System.Windows.Forms.MaskedTextBox
        Me.mskConta_A_DEBITO_REV = New System.Windows.Forms.MaskedTextBox
        Me.mskConta_A_CREDITO = New System.Windows.Forms.MaskedTextBox
        Me.cmbClasse = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmd_fechar
        '
        Me.cmd_fechar.Location = New System.Drawing.Point(348, 300)
        Me.cmd_fechar.Name = "cmd_fechar"
        Me.cmd_fechar.Size = New System.Drawing.Size(50, 23)
        Me.cmd_fechar.TabIndex = 0
        Me.cmd_fechar.Text = "Fechar"
        Me.cmd_fechar.UseVisualStyleBackColor = True
        '
        'cmd_Salvar
        '
        Me.cmd_Salvar.Location = New System.Drawing.Point(292, 300)
        Me.cmd_Salvar.Name = "cmd_Salvar"
        Me.cmd_Salvar.Size = New System.Drawing.Size(50, 23)
        Me.cmd_Salvar.TabIndex = 1
        Me.cmd_Salvar.Text = "Salvar"
        Me.cmd_Salvar.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.mskConta_NA_CREDITO_REV)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.mskConta_NA_DEBITO)
        Me.GroupBox1.Controls.Add(Me.mskConta_NA_DEBITO_REV)
        Me.GroupBox1.Controls.Add(Me.mskConta_NA_CREDITO)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 38)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(390, 122)
        Me.GroupBox1.TabIndex = 69
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Não Associados"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 99)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 13)
        Me.Label8.TabIndex = 78
        Me.Label8.Text = "Crédito Rev:"
        '
        'mskConta_NA_CREDITO_REV
        '
        Me.mskConta_NA_CREDITO_REV.Location = New System.Drawing.Point(104, 96)
        Me.mskConta_NA_CREDITO_REV.Name = "mskConta_NA_CREDITO_REV"
        Me.mskConta_NA_CREDITO_REV.Size = New System.Drawing.Size(225, 20)
        Me.mskConta_NA_CREDITO_REV.TabIndex = 77
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "Crédito:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "Débito Rev:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "Débito:"
        '
        'mskConta_NA_DEBITO
        '
        Me.mskConta_NA_DEBITO.Location = New System.Drawing.Point(104, 19)
        Me.mskConta_NA_DEBITO.Name = "mskConta_NA_DEBITO"
        Me.mskConta_NA_DEBITO.Size = New System.Drawing.Size(225, 20)
        Me.mskConta_NA_DEBITO.TabIndex = 71
        '
        'mskConta_NA_DEBITO_REV
        '
        Me.mskConta_NA_DEBITO_REV.Location = New System.Drawing.Point(104, 71)
        Me.mskConta_NA_DEBITO_REV.Name = "mskConta_NA_DEBITO_REV"
        Me.mskConta_NA_DEBITO_REV.Size = New System.Drawing.Size(225, 20)
        Me.mskConta_NA_DEBITO_REV.TabIndex = 70
        '
        'mskConta_NA_CREDITO
        '
        Me.mskConta_NA_CREDITO.Location = New System.Drawing.Point(104, 45)
        Me.mskConta_NA_CREDITO.Name = "mskConta_NA_CREDITO"
        Me.mskConta_NA_CREDITO.Size = New System.Drawing.Size(226, 20)
        Me.mskConta_NA_CREDITO.TabIndex = 69
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.mskConta_A_CREDITO_REV)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.mskConta_A_DEBITO)
        Me.GroupBox2.Controls.Add(Me.mskConta_A_DEBITO_REV)
        Me.GroupBox2.Controls.Add(Me.mskConta_A_CREDITO)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 166)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(390, 128)
        Me.GroupBox2.TabIndex = 70
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Associados"
        '
        'mskConta_A_CREDITO_REV
        '
        Me.mskConta_A_CREDITO_REV.Location = New System.Drawing.Point(105, 97)
        Me.mskConta_A_CREDITO_REV.Name = "mskConta_A_CREDITO_REV"
        Me.mskConta_A_CREDITO_REV.Size = New System.Drawing.Size(225, 20)
        Me.mskConta_A_CREDITO_REV.TabIndex = 84
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 97)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 13)
        Me.Label9.TabIndex = 83
        Me.Label9.Text = "Crédito Rev:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 78
        Me.Label5.Text = "Crédito:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 70)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.TabIndex = 82
        Me.Label6.Text = "Débito Rev:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 13)
        Me.Label7.TabIndex = 77
        Me.Label7.Text = "Débito:"
        '
        'mskConta_A_DEBITO
        '
        Me.mskConta_A_DEBITO.Location = New System.Drawing.Point(105, 19)
        Me.mskConta_A_DEBITO.Name = "mskConta_A_DEBITO"
        Me.mskConta_A_DEBITO.Size = New System.Drawing.Size(225, 20)
        Me.mskConta_A_DEBITO.TabIndex = 80
        '
        'mskConta_A_DEBITO_REV
        '
        Me.mskConta_A_DEBITO_REV.Location = New System.Drawing.Point(105, 71)
        Me.mskConta_A_DEBITO_REV.Name = "mskConta_A_DEBITO_REV"
        Me.mskConta_A_DEBITO_REV.Size = New System.Drawing.Size(225, 20)
        Me.mskConta_A_DEBITO_REV.TabIndex = 79
        '
        'mskConta_A_CREDITO
        '
        Me.mskConta_A_CREDITO.Location = New System.Drawing.Point(105, 45)
        Me.mskConta_A_CREDITO.Name = "mskConta_A_CREDITO"
        Me.mskConta_A_CREDITO.Size = New System.Drawing.Size(226, 20)
        Me.mskConta_A_CREDITO.TabIndex = 78
        '
        'cmbClasse
        '
        Me.cmbClasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClasse.FormattingEnabled = True
        Me.cmbClasse.Location = New System.Drawing.Point(112, 12)
        Me.cmbClasse.Name = "cmbClasse"
        Me.cmbClasse.Size = New System.Drawing.Size(225, 21)
        Me.cmbClasse.TabIndex = 72
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(65, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "Classe:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(345, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 13)
        Me.Label10.TabIndex = 74
        '
        'frmCadastroContasRNF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(410, 335)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbClasse)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmd_Salvar)
        Me.Controls.Add(Me.cmd_fechar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCadastroContasRNF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Contas RNF"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd_fechar As System.Windows.Forms.Button
    Friend WithEvents cmd_Salvar As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents mskConta_NA_DEBITO As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskConta_NA_DEBITO_REV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskConta_NA_CREDITO As System.Windows.Forms.MaskedTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbClasse As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mskConta_A_DEBITO As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskConta_A_DEBITO_REV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskConta_A_CREDITO As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents mskConta_NA_CREDITO_REV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskConta_A_CREDITO_REV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
