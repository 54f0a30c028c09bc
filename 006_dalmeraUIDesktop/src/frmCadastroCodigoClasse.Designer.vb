<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroCodigoClasse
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroCodigoClasse))
        Me.cmbClasse = New System.Windows.Forms.ComboBox()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdatualizar = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.mskContaDebito = New System.Windows.Forms.MaskedTextBox()
        Me.mskContaCredito = New System.Windows.Forms.MaskedTextBox()
        Me.cmdLimpaCod = New System.Windows.Forms.Button()
        Me.cmdLocCod = New System.Windows.Forms.Button()
        Me.opbClasse = New System.Windows.Forms.RadioButton()
        Me.opbMunic = New System.Windows.Forms.RadioButton()
        Me.cmbMunicipio = New System.Windows.Forms.ComboBox()
        Me.mfgDados = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.cmdExcluir = New System.Windows.Forms.Button()
        Me.opbDigitavel = New System.Windows.Forms.RadioButton()
        Me.mskDigitavel = New System.Windows.Forms.MaskedTextBox()
        Me.txtdesricao = New System.Windows.Forms.TextBox()
        Me.chkParcelamento = New System.Windows.Forms.CheckBox()
        Me.chkAtrelarClasse = New System.Windows.Forms.CheckBox()
        Me.cmbClasseDigitavel = New System.Windows.Forms.ComboBox()
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbClasse
        '
        Me.cmbClasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbClasse.FormattingEnabled = True
        Me.cmbClasse.Location = New System.Drawing.Point(77, 44)
        Me.cmbClasse.Name = "cmbClasse"
        Me.cmbClasse.Size = New System.Drawing.Size(247, 20)
        Me.cmbClasse.TabIndex = 11
        '
        'txtCodigo
        '
        Me.txtCodigo.Location = New System.Drawing.Point(132, 8)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(192, 20)
        Me.txtCodigo.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Código:"
        '
        'cmdatualizar
        '
        Me.cmdatualizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdatualizar.Location = New System.Drawing.Point(470, 77)
        Me.cmdatualizar.Name = "cmdatualizar"
        Me.cmdatualizar.Size = New System.Drawing.Size(74, 23)
        Me.cmdatualizar.TabIndex = 12
        Me.cmdatualizar.Text = "Atualizar"
        Me.cmdatualizar.UseVisualStyleBackColor = True
        '
        'cmdFechar
        '
        Me.cmdFechar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFechar.Location = New System.Drawing.Point(558, 298)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.Size = New System.Drawing.Size(71, 23)
        Me.cmdFechar.TabIndex = 11
        Me.cmdFechar.Text = "Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = True
        '
        'mskContaDebito
        '
        Me.mskContaDebito.Enabled = False
        Me.mskContaDebito.Location = New System.Drawing.Point(330, 44)
        Me.mskContaDebito.Name = "mskContaDebito"
        Me.mskContaDebito.Size = New System.Drawing.Size(136, 20)
        Me.mskContaDebito.TabIndex = 64
        '
        'mskContaCredito
        '
        Me.mskContaCredito.Enabled = False
        Me.mskContaCredito.Location = New System.Drawing.Point(331, 77)
        Me.mskContaCredito.Name = "mskContaCredito"
        Me.mskContaCredito.Size = New System.Drawing.Size(133, 20)
        Me.mskContaCredito.TabIndex = 10
        '
        'cmdLimpaCod
        '
        Me.cmdLimpaCod.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLimpaCod.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLimpaCod.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimpaCod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLimpaCod.Image = My.Resources.Resources.remove_min
        Me.cmdLimpaCod.Location = New System.Drawing.Point(100, 5)
        Me.cmdLimpaCod.Name = "cmdLimpaCod"
        Me.cmdLimpaCod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLimpaCod.Size = New System.Drawing.Size(26, 25)
        Me.cmdLimpaCod.TabIndex = 2
        Me.cmdLimpaCod.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLimpaCod.UseVisualStyleBackColor = False
        '
        'cmdLocCod
        '
        Me.cmdLocCod.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocCod.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocCod.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLocCod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocCod.Image = CType(resources.GetObject("cmdLocCod.Image"), System.Drawing.Image)
        Me.cmdLocCod.Location = New System.Drawing.Point(72, 5)
        Me.cmdLocCod.Name = "cmdLocCod"
        Me.cmdLocCod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocCod.Size = New System.Drawing.Size(26, 25)
        Me.cmdLocCod.TabIndex = 1
        Me.cmdLocCod.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocCod.UseVisualStyleBackColor = False
        '
        'opbClasse
        '
        Me.opbClasse.AutoSize = True
        Me.opbClasse.Checked = True
        Me.opbClasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opbClasse.Location = New System.Drawing.Point(13, 40)
        Me.opbClasse.Name = "opbClasse"
        Me.opbClasse.Size = New System.Drawing.Size(62, 17)
        Me.opbClasse.TabIndex = 71
        Me.opbClasse.TabStop = True
        Me.opbClasse.Text = "Classe"
        Me.opbClasse.UseVisualStyleBackColor = True
        '
        'opbMunic
        '
        Me.opbMunic.AutoSize = True
        Me.opbMunic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opbMunic.Location = New System.Drawing.Point(12, 77)
        Me.opbMunic.Name = "opbMunic"
        Me.opbMunic.Size = New System.Drawing.Size(81, 17)
        Me.opbMunic.TabIndex = 72
        Me.opbMunic.Text = "Município"
        Me.opbMunic.UseVisualStyleBackColor = True
        '
        'cmbMunicipio
        '
        Me.cmbMunicipio.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMunicipio.FormattingEnabled = True
        Me.cmbMunicipio.Location = New System.Drawing.Point(90, 76)
        Me.cmbMunicipio.Name = "cmbMunicipio"
        Me.cmbMunicipio.Size = New System.Drawing.Size(235, 20)
        Me.cmbMunicipio.TabIndex = 73
        '
        'mfgDados
        '
        Me.mfgDados.Location = New System.Drawing.Point(12, 144)
        Me.mfgDados.Name = "mfgDados"
        Me.mfgDados.OcxState = CType(resources.GetObject("mfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfgDados.Size = New System.Drawing.Size(622, 148)
        Me.mfgDados.TabIndex = 76
        '
        'cmdExcluir
        '
        Me.cmdExcluir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExcluir.Location = New System.Drawing.Point(555, 77)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.Size = New System.Drawing.Size(74, 23)
        Me.cmdExcluir.TabIndex = 77
        Me.cmdExcluir.Text = "Excluir"
        Me.cmdExcluir.UseVisualStyleBackColor = True
        '
        'opbDigitavel
        '
        Me.opbDigitavel.AutoSize = True
        Me.opbDigitavel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opbDigitavel.Location = New System.Drawing.Point(12, 112)
        Me.opbDigitavel.Name = "opbDigitavel"
        Me.opbDigitavel.Size = New System.Drawing.Size(75, 17)
        Me.opbDigitavel.TabIndex = 78
        Me.opbDigitavel.Text = "Digitável"
        Me.opbDigitavel.UseVisualStyleBackColor = True
        '
        'mskDigitavel
        '
        Me.mskDigitavel.Location = New System.Drawing.Point(90, 111)
        Me.mskDigitavel.Name = "mskDigitavel"
        Me.mskDigitavel.Size = New System.Drawing.Size(133, 20)
        Me.mskDigitavel.TabIndex = 79
        '
        'txtdesricao
        '
        Me.txtdesricao.Enabled = False
        Me.txtdesricao.Location = New System.Drawing.Point(330, 8)
        Me.txtdesricao.Name = "txtdesricao"
        Me.txtdesricao.Size = New System.Drawing.Size(217, 20)
        Me.txtdesricao.TabIndex = 80
        '
        'chkParcelamento
        '
        Me.chkParcelamento.AutoSize = True
        Me.chkParcelamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkParcelamento.Location = New System.Drawing.Point(472, 43)
        Me.chkParcelamento.Name = "chkParcelamento"
        Me.chkParcelamento.Size = New System.Drawing.Size(103, 17)
        Me.chkParcelamento.TabIndex = 81
        Me.chkParcelamento.Text = "Parcelamento"
        Me.chkParcelamento.UseVisualStyleBackColor = True
        '
        'chkAtrelarClasse
        '
        Me.chkAtrelarClasse.AutoSize = True
        Me.chkAtrelarClasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAtrelarClasse.Location = New System.Drawing.Point(240, 114)
        Me.chkAtrelarClasse.Name = "chkAtrelarClasse"
        Me.chkAtrelarClasse.Size = New System.Drawing.Size(141, 17)
        Me.chkAtrelarClasse.TabIndex = 82
        Me.chkAtrelarClasse.Text = "Atrelar a uma classe"
        Me.chkAtrelarClasse.UseVisualStyleBackColor = True
        '
        'cmbClasseDigitavel
        '
        Me.cmbClasseDigitavel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClasseDigitavel.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbClasseDigitavel.FormattingEnabled = True
        Me.cmbClasseDigitavel.Location = New System.Drawing.Point(387, 112)
        Me.cmbClasseDigitavel.Name = "cmbClasseDigitavel"
        Me.cmbClasseDigitavel.Size = New System.Drawing.Size(244, 20)
        Me.cmbClasseDigitavel.TabIndex = 83
        '
        'frmCadastroCodigoClasse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(641, 333)
        Me.Controls.Add(Me.cmbClasseDigitavel)
        Me.Controls.Add(Me.chkAtrelarClasse)
        Me.Controls.Add(Me.chkParcelamento)
        Me.Controls.Add(Me.txtdesricao)
        Me.Controls.Add(Me.mskDigitavel)
        Me.Controls.Add(Me.opbDigitavel)
        Me.Controls.Add(Me.cmdExcluir)
        Me.Controls.Add(Me.mfgDados)
        Me.Controls.Add(Me.cmbMunicipio)
        Me.Controls.Add(Me.opbMunic)
        Me.Controls.Add(Me.opbClasse)
        Me.Controls.Add(Me.cmdLimpaCod)
        Me.Controls.Add(Me.cmdLocCod)
        Me.Controls.Add(Me.mskContaDebito)
        Me.Controls.Add(Me.mskContaCredito)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdatualizar)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.cmbClasse)
        Me.Name = "frmCadastroCodigoClasse"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Códigos - Contas Contábeis"
        CType(Me.mfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbClasse As System.Windows.Forms.ComboBox
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdatualizar As System.Windows.Forms.Button
    Friend WithEvents cmdFechar As System.Windows.Forms.Button
    Friend WithEvents mskContaDebito As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskContaCredito As System.Windows.Forms.MaskedTextBox
    Public WithEvents cmdLimpaCod As System.Windows.Forms.Button
    Public WithEvents cmdLocCod As System.Windows.Forms.Button
    Friend WithEvents opbClasse As System.Windows.Forms.RadioButton
    Friend WithEvents opbMunic As System.Windows.Forms.RadioButton
    Friend WithEvents cmbMunicipio As System.Windows.Forms.ComboBox
    Friend WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents cmdExcluir As System.Windows.Forms.Button
    Friend WithEvents opbDigitavel As System.Windows.Forms.RadioButton
    Friend WithEvents mskDigitavel As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtdesricao As System.Windows.Forms.TextBox
    Friend WithEvents chkParcelamento As System.Windows.Forms.CheckBox
    Friend WithEvents chkAtrelarClasse As System.Windows.Forms.CheckBox
    Friend WithEvents cmbClasseDigitavel As System.Windows.Forms.ComboBox
End Class
