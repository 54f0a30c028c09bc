<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroDistritos
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtIdCid As System.Windows.Forms.TextBox
    Public WithEvents txtIdDis As System.Windows.Forms.TextBox
    Public WithEvents txtCodigo As System.Windows.Forms.TextBox
    Public WithEvents txtIdUf As System.Windows.Forms.TextBox
    Public WithEvents cmbCidade As System.Windows.Forms.ComboBox
    Public WithEvents txtDistrito As System.Windows.Forms.TextBox
    Public WithEvents cmbUf As System.Windows.Forms.ComboBox
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents fmeDados As System.Windows.Forms.GroupBox
    Public WithEvents fmePesquisa As System.Windows.Forms.GroupBox
    Public WithEvents cmdNovo As System.Windows.Forms.Button
    Public WithEvents cmdSair As System.Windows.Forms.Button
    Public WithEvents cmdExcluir As System.Windows.Forms.Button
    Public WithEvents cmdSalvar As System.Windows.Forms.Button
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fmeDados = New System.Windows.Forms.GroupBox
        Me.txtIdCid = New System.Windows.Forms.TextBox
        Me.txtIdDis = New System.Windows.Forms.TextBox
        Me.txtCodigo = New System.Windows.Forms.TextBox
        Me.txtIdUf = New System.Windows.Forms.TextBox
        Me.cmbCidade = New System.Windows.Forms.ComboBox
        Me.txtDistrito = New System.Windows.Forms.TextBox
        Me.cmbUf = New System.Windows.Forms.ComboBox
        Me._lblAux_1 = New System.Windows.Forms.Label
        Me._lblAux_3 = New System.Windows.Forms.Label
        Me._lblAux_2 = New System.Windows.Forms.Label
        Me._lblAux_0 = New System.Windows.Forms.Label
        Me.fmePesquisa = New System.Windows.Forms.GroupBox
        Me.lvwDistritos = New System.Windows.Forms.ListView
        Me.cmdNovo = New System.Windows.Forms.Button
        Me.cmdSair = New System.Windows.Forms.Button
        Me.cmdExcluir = New System.Windows.Forms.Button
        Me.cmdSalvar = New System.Windows.Forms.Button
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fmeDados.SuspendLayout()
        Me.fmePesquisa.SuspendLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fmeDados
        '
        Me.fmeDados.BackColor = System.Drawing.SystemColors.Control
        Me.fmeDados.Controls.Add(Me.txtIdCid)
        Me.fmeDados.Controls.Add(Me.txtIdDis)
        Me.fmeDados.Controls.Add(Me.txtCodigo)
        Me.fmeDados.Controls.Add(Me.txtIdUf)
        Me.fmeDados.Controls.Add(Me.cmbCidade)
        Me.fmeDados.Controls.Add(Me.txtDistrito)
        Me.fmeDados.Controls.Add(Me.cmbUf)
        Me.fmeDados.Controls.Add(Me._lblAux_1)
        Me.fmeDados.Controls.Add(Me._lblAux_3)
        Me.fmeDados.Controls.Add(Me._lblAux_2)
        Me.fmeDados.Controls.Add(Me._lblAux_0)
        Me.fmeDados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeDados.Location = New System.Drawing.Point(4, 233)
        Me.fmeDados.Name = "fmeDados"
        Me.fmeDados.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeDados.Size = New System.Drawing.Size(557, 91)
        Me.fmeDados.TabIndex = 6
        Me.fmeDados.TabStop = False
        Me.fmeDados.Text = "Dados"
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
        Me.txtIdCid.TabIndex = 12
        Me.txtIdCid.TabStop = False
        Me.txtIdCid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIdDis
        '
        Me.txtIdDis.AcceptsReturn = True
        Me.txtIdDis.BackColor = System.Drawing.SystemColors.Control
        Me.txtIdDis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdDis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIdDis.Location = New System.Drawing.Point(62, 63)
        Me.txtIdDis.MaxLength = 11
        Me.txtIdDis.Name = "txtIdDis"
        Me.txtIdDis.ReadOnly = True
        Me.txtIdDis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdDis.Size = New System.Drawing.Size(74, 21)
        Me.txtIdDis.TabIndex = 16
        Me.txtIdDis.TabStop = False
        Me.txtIdDis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCodigo
        '
        Me.txtCodigo.AcceptsReturn = True
        Me.txtCodigo.BackColor = System.Drawing.SystemColors.Control
        Me.txtCodigo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigo.Location = New System.Drawing.Point(62, 15)
        Me.txtCodigo.MaxLength = 8
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.ReadOnly = True
        Me.txtCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigo.Size = New System.Drawing.Size(74, 21)
        Me.txtCodigo.TabIndex = 8
        Me.txtCodigo.TabStop = False
        Me.txtCodigo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        Me.txtIdUf.TabIndex = 10
        Me.txtIdUf.TabStop = False
        Me.txtIdUf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbCidade
        '
        Me.cmbCidade.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCidade.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCidade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCidade.Location = New System.Drawing.Point(141, 39)
        Me.cmbCidade.Name = "cmbCidade"
        Me.cmbCidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCidade.Size = New System.Drawing.Size(407, 21)
        Me.cmbCidade.TabIndex = 14
        '
        'txtDistrito
        '
        Me.txtDistrito.AcceptsReturn = True
        Me.txtDistrito.BackColor = System.Drawing.SystemColors.Window
        Me.txtDistrito.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDistrito.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDistrito.Location = New System.Drawing.Point(141, 63)
        Me.txtDistrito.MaxLength = 60
        Me.txtDistrito.Name = "txtDistrito"
        Me.txtDistrito.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDistrito.Size = New System.Drawing.Size(407, 21)
        Me.txtDistrito.TabIndex = 17
        '
        'cmbUf
        '
        Me.cmbUf.BackColor = System.Drawing.SystemColors.Window
        Me.cmbUf.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbUf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbUf.Items.AddRange(New Object() {"AC", "AL", "AP", "AM", "BA", "CE", "DF", "ES", "GO", "MA", "MT", "MS", "MG", "PA", "PB", "PR", "PE", "PI", "RJ", "RN", "RS", "RO", "RR", "SC", "SP", "SE", "TO"})
        Me.cmbUf.Location = New System.Drawing.Point(499, 15)
        Me.cmbUf.Name = "cmbUf"
        Me.cmbUf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbUf.Size = New System.Drawing.Size(49, 21)
        Me.cmbUf.TabIndex = 11
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(11, 43)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_1.TabIndex = 13
        Me._lblAux_1.Text = "Cidade:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(396, 19)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(30, 13)
        Me._lblAux_3.TabIndex = 9
        Me._lblAux_3.Text = "U.F.:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(11, 67)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(52, 13)
        Me._lblAux_2.TabIndex = 15
        Me._lblAux_2.Text = "Distrito:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(11, 19)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(48, 13)
        Me._lblAux_0.TabIndex = 7
        Me._lblAux_0.Text = "Código:"
        '
        'fmePesquisa
        '
        Me.fmePesquisa.BackColor = System.Drawing.SystemColors.Control
        Me.fmePesquisa.Controls.Add(Me.lvwDistritos)
        Me.fmePesquisa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmePesquisa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmePesquisa.Location = New System.Drawing.Point(4, 3)
        Me.fmePesquisa.Name = "fmePesquisa"
        Me.fmePesquisa.Padding = New System.Windows.Forms.Padding(0)
        Me.fmePesquisa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmePesquisa.Size = New System.Drawing.Size(557, 201)
        Me.fmePesquisa.TabIndex = 0
        Me.fmePesquisa.TabStop = False
        Me.fmePesquisa.Text = "Distritos Cadastrados"
        '
        'lvwDistritos
        '
        Me.lvwDistritos.BackColor = System.Drawing.SystemColors.Window
        Me.lvwDistritos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwDistritos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwDistritos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwDistritos.FullRowSelect = True
        Me.lvwDistritos.GridLines = True
        Me.lvwDistritos.HideSelection = False
        Me.lvwDistritos.Location = New System.Drawing.Point(8, 17)
        Me.lvwDistritos.Name = "lvwDistritos"
        Me.lvwDistritos.Size = New System.Drawing.Size(540, 171)
        Me.lvwDistritos.TabIndex = 1
        Me.lvwDistritos.UseCompatibleStateImageBehavior = False
        Me.lvwDistritos.View = System.Windows.Forms.View.Details
        '
        'cmdNovo
        '
        Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNovo.Location = New System.Drawing.Point(269, 208)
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
        'frmCadastroDistritos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdSair
        Me.ClientSize = New System.Drawing.Size(567, 328)
        Me.ControlBox = False
        Me.Controls.Add(Me.fmeDados)
        Me.Controls.Add(Me.fmePesquisa)
        Me.Controls.Add(Me.cmdNovo)
        Me.Controls.Add(Me.cmdSair)
        Me.Controls.Add(Me.cmdExcluir)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(583, 367)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(583, 367)
        Me.Name = "frmCadastroDistritos"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Distritos"
        Me.fmeDados.ResumeLayout(False)
        Me.fmeDados.PerformLayout()
        Me.fmePesquisa.ResumeLayout(False)
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents lvwDistritos As System.Windows.Forms.ListView
#End Region 
End Class
