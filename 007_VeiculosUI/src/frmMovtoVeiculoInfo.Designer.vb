<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMovtoVeiculoInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMovtoVeiculoInfo))
        Me.grpDados = New System.Windows.Forms.GroupBox()
        Me.dtpPrevisao = New System.Windows.Forms.DateTimePicker()
        Me.dtpDesalocacao = New System.Windows.Forms.DateTimePicker()
        Me.dtpLocalizacao = New System.Windows.Forms.DateTimePicker()
        Me.dtpChegada = New System.Windows.Forms.DateTimePicker()
        Me.txtDataAlocacao = New System.Windows.Forms.TextBox()
        Me.txtDataOS = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btSalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.lvOS = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkInfHorario = New System.Windows.Forms.CheckBox()
        Me.grpDados.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpDados
        '
        Me.grpDados.Controls.Add(Me.dtpPrevisao)
        Me.grpDados.Controls.Add(Me.dtpDesalocacao)
        Me.grpDados.Controls.Add(Me.dtpLocalizacao)
        Me.grpDados.Controls.Add(Me.dtpChegada)
        Me.grpDados.Controls.Add(Me.txtDataAlocacao)
        Me.grpDados.Controls.Add(Me.txtDataOS)
        Me.grpDados.Controls.Add(Me.Label6)
        Me.grpDados.Controls.Add(Me.Label5)
        Me.grpDados.Controls.Add(Me.Label4)
        Me.grpDados.Controls.Add(Me.Label3)
        Me.grpDados.Controls.Add(Me.Label2)
        Me.grpDados.Controls.Add(Me.Label1)
        Me.grpDados.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDados.Location = New System.Drawing.Point(12, 57)
        Me.grpDados.Name = "grpDados"
        Me.grpDados.Size = New System.Drawing.Size(371, 203)
        Me.grpDados.TabIndex = 4
        Me.grpDados.TabStop = False
        Me.grpDados.Text = "Dados"
        '
        'dtpPrevisao
        '
        Me.dtpPrevisao.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.dtpPrevisao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpPrevisao.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpPrevisao.Location = New System.Drawing.Point(171, 167)
        Me.dtpPrevisao.Name = "dtpPrevisao"
        Me.dtpPrevisao.ShowCheckBox = True
        Me.dtpPrevisao.Size = New System.Drawing.Size(160, 27)
        Me.dtpPrevisao.TabIndex = 11
        '
        'dtpDesalocacao
        '
        Me.dtpDesalocacao.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.dtpDesalocacao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDesalocacao.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDesalocacao.Location = New System.Drawing.Point(171, 138)
        Me.dtpDesalocacao.Name = "dtpDesalocacao"
        Me.dtpDesalocacao.ShowCheckBox = True
        Me.dtpDesalocacao.Size = New System.Drawing.Size(160, 27)
        Me.dtpDesalocacao.TabIndex = 10
        '
        'dtpLocalizacao
        '
        Me.dtpLocalizacao.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.dtpLocalizacao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpLocalizacao.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpLocalizacao.Location = New System.Drawing.Point(171, 109)
        Me.dtpLocalizacao.Name = "dtpLocalizacao"
        Me.dtpLocalizacao.ShowCheckBox = True
        Me.dtpLocalizacao.Size = New System.Drawing.Size(160, 27)
        Me.dtpLocalizacao.TabIndex = 9
        '
        'dtpChegada
        '
        Me.dtpChegada.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.dtpChegada.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpChegada.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpChegada.Location = New System.Drawing.Point(171, 80)
        Me.dtpChegada.Name = "dtpChegada"
        Me.dtpChegada.ShowCheckBox = True
        Me.dtpChegada.Size = New System.Drawing.Size(160, 27)
        Me.dtpChegada.TabIndex = 8
        '
        'txtDataAlocacao
        '
        Me.txtDataAlocacao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataAlocacao.Location = New System.Drawing.Point(171, 51)
        Me.txtDataAlocacao.Name = "txtDataAlocacao"
        Me.txtDataAlocacao.ReadOnly = True
        Me.txtDataAlocacao.Size = New System.Drawing.Size(160, 27)
        Me.txtDataAlocacao.TabIndex = 7
        Me.txtDataAlocacao.TabStop = False
        Me.txtDataAlocacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDataOS
        '
        Me.txtDataOS.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataOS.Location = New System.Drawing.Point(171, 22)
        Me.txtDataOS.Name = "txtDataOS"
        Me.txtDataOS.ReadOnly = True
        Me.txtDataOS.Size = New System.Drawing.Size(160, 27)
        Me.txtDataOS.TabIndex = 6
        Me.txtDataOS.TabStop = False
        Me.txtDataOS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(20, 173)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(184, 20)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Hora Chegada no Destino:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(29, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(170, 20)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Conclusão do Problema:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(23, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(180, 20)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Localização do Problema:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(58, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Chegada ao Local:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(46, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Alocação do Plantão:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(37, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Abertura do Chamado:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btSalvar, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(525, 59)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btSalvar
        '
        Me.btSalvar.Image = My.Resources.Resources.accept
        Me.btSalvar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btSalvar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btSalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSalvar.Name = "btSalvar"
        Me.btSalvar.Size = New System.Drawing.Size(53, 56)
        Me.btSalvar.Text = "&Salvar"
        Me.btSalvar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btSalvar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(56, 56)
        Me.ToolStripButton1.Text = "&Fechar"
        Me.ToolStripButton1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'lvOS
        '
        Me.lvOS.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.lvOS.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvOS.FullRowSelect = True
        Me.lvOS.HideSelection = False
        Me.lvOS.Location = New System.Drawing.Point(12, 266)
        Me.lvOS.MultiSelect = False
        Me.lvOS.Name = "lvOS"
        Me.lvOS.ShowItemToolTips = True
        Me.lvOS.Size = New System.Drawing.Size(501, 223)
        Me.lvOS.TabIndex = 52
        Me.lvOS.UseCompatibleStateImageBehavior = False
        Me.lvOS.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "id"
        Me.ColumnHeader4.Width = 0
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Protocolo"
        Me.ColumnHeader5.Width = 110
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Descrição"
        Me.ColumnHeader6.Width = 365
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "id_os_fatwin"
        Me.ColumnHeader7.Width = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 492)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(212, 20)
        Me.Label7.TabIndex = 54
        Me.Label7.Text = "Duplo Click Remove Protocolo"
        '
        'chkInfHorario
        '
        Me.chkInfHorario.AutoSize = True
        Me.chkInfHorario.Location = New System.Drawing.Point(220, 27)
        Me.chkInfHorario.Name = "chkInfHorario"
        Me.chkInfHorario.Size = New System.Drawing.Size(178, 24)
        Me.chkInfHorario.TabIndex = 55
        Me.chkInfHorario.Text = "Não informar horários"
        Me.chkInfHorario.UseVisualStyleBackColor = True
        '
        'frmMovtoVeiculoInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(525, 516)
        Me.Controls.Add(Me.chkInfHorario)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lvOS)
        Me.Controls.Add(Me.grpDados)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmMovtoVeiculoInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Movto Veículo: Informação de Plantão"
        Me.grpDados.ResumeLayout(False)
        Me.grpDados.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents grpDados As System.Windows.Forms.GroupBox
    Friend WithEvents dtpPrevisao As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDesalocacao As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpLocalizacao As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpChegada As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDataAlocacao As System.Windows.Forms.TextBox
    Friend WithEvents txtDataOS As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lvOS As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkInfHorario As System.Windows.Forms.CheckBox
End Class
