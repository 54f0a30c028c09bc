<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCadastroCidades
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdSalvar As System.Windows.Forms.Button
    Public WithEvents txtIdCid As System.Windows.Forms.TextBox
    Public WithEvents txtIdUf As System.Windows.Forms.TextBox
    Public WithEvents txtCodigo As System.Windows.Forms.TextBox
    Public WithEvents txtCidade As System.Windows.Forms.TextBox
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtIbge As System.Windows.Forms.TextBox
    Public WithEvents cmbUf As System.Windows.Forms.ComboBox
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents fmeDados As System.Windows.Forms.GroupBox
    Public WithEvents cmdExcluir As System.Windows.Forms.Button
    Public WithEvents cmdNovo As System.Windows.Forms.Button
    Public WithEvents cmdSair As System.Windows.Forms.Button
    Public WithEvents fmePesquisa As System.Windows.Forms.GroupBox
    Public WithEvents lvwCidades As System.Windows.Forms.ListView
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.fmeDados = New System.Windows.Forms.GroupBox()
        Me.mskConta_Faturamento = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtIdCid = New System.Windows.Forms.TextBox()
        Me.txtIdUf = New System.Windows.Forms.TextBox()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.txtCidade = New System.Windows.Forms.TextBox()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtIbge = New System.Windows.Forms.TextBox()
        Me.cmbUf = New System.Windows.Forms.ComboBox()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me.cmdExcluir = New System.Windows.Forms.Button()
        Me.cmdNovo = New System.Windows.Forms.Button()
        Me.cmdSair = New System.Windows.Forms.Button()
        Me.fmePesquisa = New System.Windows.Forms.GroupBox()
        Me.lvwCidades = New System.Windows.Forms.ListView()
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdEditar = New System.Windows.Forms.Button()
        Me.fmeDados.SuspendLayout()
        Me.fmePesquisa.SuspendLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Location = New System.Drawing.Point(342, 208)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
        Me.cmdSalvar.TabIndex = 3
        Me.cmdSalvar.Text = "&Salvar"
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'fmeDados
        '
        Me.fmeDados.BackColor = System.Drawing.SystemColors.Control
        Me.fmeDados.Controls.Add(Me.mskConta_Faturamento)
        Me.fmeDados.Controls.Add(Me.Label1)
        Me.fmeDados.Controls.Add(Me.txtIdCid)
        Me.fmeDados.Controls.Add(Me.txtIdUf)
        Me.fmeDados.Controls.Add(Me.txtCodigo)
        Me.fmeDados.Controls.Add(Me.txtCidade)
        Me.fmeDados.Controls.Add(Me.txtZona)
        Me.fmeDados.Controls.Add(Me.txtIbge)
        Me.fmeDados.Controls.Add(Me.cmbUf)
        Me.fmeDados.Controls.Add(Me._lblAux_3)
        Me.fmeDados.Controls.Add(Me._lblAux_2)
        Me.fmeDados.Controls.Add(Me._lblAux_0)
        Me.fmeDados.Controls.Add(Me._lblAux_4)
        Me.fmeDados.Controls.Add(Me._lblAux_1)
        Me.fmeDados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeDados.Location = New System.Drawing.Point(4, 233)
        Me.fmeDados.Name = "fmeDados"
        Me.fmeDados.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeDados.Size = New System.Drawing.Size(557, 92)
        Me.fmeDados.TabIndex = 6
        Me.fmeDados.TabStop = False
        Me.fmeDados.Text = "Dados"
        '
        'mskConta_Faturamento
        '
        Me.mskConta_Faturamento.Location = New System.Drawing.Point(62, 65)
        Me.mskConta_Faturamento.Name = "mskConta_Faturamento"
        Me.mskConta_Faturamento.Size = New System.Drawing.Size(271, 21)
        Me.mskConta_Faturamento.TabIndex = 67
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(21, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 66
        Me.Label1.Text = "Conta:"
        '
        'txtIdCid
        '
        Me.txtIdCid.AcceptsReturn = True
        Me.txtIdCid.BackColor = System.Drawing.SystemColors.Control
        Me.txtIdCid.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdCid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdCid.Location = New System.Drawing.Point(62, 39)
        Me.txtIdCid.MaxLength = 11
        Me.txtIdCid.Name = "txtIdCid"
        Me.txtIdCid.ReadOnly = True
        Me.txtIdCid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdCid.Size = New System.Drawing.Size(74, 21)
        Me.txtIdCid.TabIndex = 17
        Me.txtIdCid.TabStop = False
        Me.txtIdCid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIdUf
        '
        Me.txtIdUf.AcceptsReturn = True
        Me.txtIdUf.BackColor = System.Drawing.SystemColors.Control
        Me.txtIdUf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdUf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdUf.Location = New System.Drawing.Point(423, 15)
        Me.txtIdUf.MaxLength = 11
        Me.txtIdUf.Name = "txtIdUf"
        Me.txtIdUf.ReadOnly = True
        Me.txtIdUf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdUf.Size = New System.Drawing.Size(74, 21)
        Me.txtIdUf.TabIndex = 14
        Me.txtIdUf.TabStop = False
        Me.txtIdUf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCodigo
        '
        Me.txtCodigo.AcceptsReturn = True
        Me.txtCodigo.BackColor = System.Drawing.SystemColors.Control
        Me.txtCodigo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigo.Location = New System.Drawing.Point(62, 15)
        Me.txtCodigo.MaxLength = 6
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.ReadOnly = True
        Me.txtCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigo.Size = New System.Drawing.Size(74, 21)
        Me.txtCodigo.TabIndex = 8
        Me.txtCodigo.TabStop = False
        Me.txtCodigo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCidade
        '
        Me.txtCidade.AcceptsReturn = True
        Me.txtCidade.BackColor = System.Drawing.SystemColors.Window
        Me.txtCidade.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCidade.Location = New System.Drawing.Point(139, 39)
        Me.txtCidade.MaxLength = 50
        Me.txtCidade.Name = "txtCidade"
        Me.txtCidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCidade.Size = New System.Drawing.Size(407, 21)
        Me.txtCidade.TabIndex = 18
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(178, 15)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(39, 21)
        Me.txtZona.TabIndex = 10
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtIbge
        '
        Me.txtIbge.AcceptsReturn = True
        Me.txtIbge.BackColor = System.Drawing.SystemColors.Window
        Me.txtIbge.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIbge.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIbge.Location = New System.Drawing.Point(281, 15)
        Me.txtIbge.MaxLength = 9
        Me.txtIbge.Name = "txtIbge"
        Me.txtIbge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIbge.Size = New System.Drawing.Size(81, 21)
        Me.txtIbge.TabIndex = 12
        Me.txtIbge.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbUf
        '
        Me.cmbUf.BackColor = System.Drawing.SystemColors.Window
        Me.cmbUf.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbUf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbUf.Location = New System.Drawing.Point(499, 15)
        Me.cmbUf.Name = "cmbUf"
        Me.cmbUf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUf.Size = New System.Drawing.Size(49, 21)
        Me.cmbUf.TabIndex = 15
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(234, 19)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_3.TabIndex = 11
        Me._lblAux_3.Text = "I.B.G.E.:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(138, 19)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(38, 13)
        Me._lblAux_2.TabIndex = 9
        Me._lblAux_2.Text = "Zona:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(16, 19)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_0.TabIndex = 7
        Me._lblAux_0.Text = "Código:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(395, 19)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(30, 13)
        Me._lblAux_4.TabIndex = 13
        Me._lblAux_4.Text = "U.F.:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(16, 43)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_1.TabIndex = 16
        Me._lblAux_1.Text = "Cidade:"
        '
        'cmdExcluir
        '
        Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcluir.Location = New System.Drawing.Point(415, 208)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcluir.Size = New System.Drawing.Size(73, 25)
        Me.cmdExcluir.TabIndex = 4
        Me.cmdExcluir.Text = "E&xcluir"
        Me.cmdExcluir.UseVisualStyleBackColor = False
        '
        'cmdNovo
        '
        Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNovo.Location = New System.Drawing.Point(185, 208)
        Me.cmdNovo.Name = "cmdNovo"
        Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNovo.Size = New System.Drawing.Size(73, 25)
        Me.cmdNovo.TabIndex = 2
        Me.cmdNovo.Text = "&Novo"
        Me.cmdNovo.UseVisualStyleBackColor = False
        '
        'cmdSair
        '
        Me.cmdSair.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSair.Location = New System.Drawing.Point(488, 208)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSair.Size = New System.Drawing.Size(73, 25)
        Me.cmdSair.TabIndex = 5
        Me.cmdSair.Text = "&Fechar"
        Me.cmdSair.UseVisualStyleBackColor = False
        '
        'fmePesquisa
        '
        Me.fmePesquisa.BackColor = System.Drawing.SystemColors.Control
        Me.fmePesquisa.Controls.Add(Me.lvwCidades)
        Me.fmePesquisa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmePesquisa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmePesquisa.Location = New System.Drawing.Point(4, 3)
        Me.fmePesquisa.Name = "fmePesquisa"
        Me.fmePesquisa.Padding = New System.Windows.Forms.Padding(0)
        Me.fmePesquisa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmePesquisa.Size = New System.Drawing.Size(557, 201)
        Me.fmePesquisa.TabIndex = 0
        Me.fmePesquisa.TabStop = False
        Me.fmePesquisa.Text = "Municípios Cadastrados"
        '
        'lvwCidades
        '
        Me.lvwCidades.BackColor = System.Drawing.SystemColors.Window
        Me.lvwCidades.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwCidades.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwCidades.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwCidades.FullRowSelect = True
        Me.lvwCidades.GridLines = True
        Me.lvwCidades.HideSelection = False
        Me.lvwCidades.Location = New System.Drawing.Point(8, 16)
        Me.lvwCidades.Name = "lvwCidades"
        Me.lvwCidades.Size = New System.Drawing.Size(540, 175)
        Me.lvwCidades.TabIndex = 0
        Me.lvwCidades.UseCompatibleStateImageBehavior = False
        Me.lvwCidades.View = System.Windows.Forms.View.Details
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(88, 210)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(26, 7)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'cmdEditar
        '
        Me.cmdEditar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditar.Location = New System.Drawing.Point(264, 208)
        Me.cmdEditar.Name = "cmdEditar"
        Me.cmdEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditar.Size = New System.Drawing.Size(73, 25)
        Me.cmdEditar.TabIndex = 8
        Me.cmdEditar.Text = "&Editar"
        Me.cmdEditar.UseVisualStyleBackColor = False
        '
        'frmCadastroCidades
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdSair
        Me.ClientSize = New System.Drawing.Size(567, 331)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdEditar)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.fmeDados)
        Me.Controls.Add(Me.cmdExcluir)
        Me.Controls.Add(Me.cmdNovo)
        Me.Controls.Add(Me.cmdSair)
        Me.Controls.Add(Me.fmePesquisa)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(44, 349)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(583, 370)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(583, 370)
        Me.Name = "frmCadastroCidades"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Cidades"
        Me.fmeDados.ResumeLayout(False)
        Me.fmeDados.PerformLayout()
        Me.fmePesquisa.ResumeLayout(False)
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As Button
    Friend WithEvents mskConta_Faturamento As MaskedTextBox
    Public WithEvents Label1 As Label
    Public WithEvents cmdEditar As Button
End Class
