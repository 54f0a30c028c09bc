<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroBairros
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
	Public WithEvents txtIdBai As System.Windows.Forms.TextBox
	Public WithEvents cmbDistrito As System.Windows.Forms.ComboBox
	Public WithEvents cmbUf As System.Windows.Forms.ComboBox
	Public WithEvents cmbCidade As System.Windows.Forms.ComboBox
	Public WithEvents txtIdUf As System.Windows.Forms.TextBox
	Public WithEvents txtCodigo As System.Windows.Forms.TextBox
	Public WithEvents txtIdDis As System.Windows.Forms.TextBox
	Public WithEvents txtIdCid As System.Windows.Forms.TextBox
	Public WithEvents txtBairro As System.Windows.Forms.TextBox
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents fmeDados As System.Windows.Forms.GroupBox
	Public WithEvents fmePesquisa As System.Windows.Forms.GroupBox
	Public WithEvents cmdNovo As System.Windows.Forms.Button
	Public WithEvents cmdExcluir As System.Windows.Forms.Button
	Public WithEvents cmdSair As System.Windows.Forms.Button
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fmeDados = New System.Windows.Forms.GroupBox()
		Me.txtIdBai = New System.Windows.Forms.TextBox()
		Me.cmbDistrito = New System.Windows.Forms.ComboBox()
		Me.cmbUf = New System.Windows.Forms.ComboBox()
		Me.cmbCidade = New System.Windows.Forms.ComboBox()
		Me.txtIdUf = New System.Windows.Forms.TextBox()
		Me.txtCodigo = New System.Windows.Forms.TextBox()
		Me.txtIdDis = New System.Windows.Forms.TextBox()
		Me.txtIdCid = New System.Windows.Forms.TextBox()
		Me.txtBairro = New System.Windows.Forms.TextBox()
		Me._lblAux_0 = New System.Windows.Forms.Label()
		Me._lblAux_2 = New System.Windows.Forms.Label()
		Me._lblAux_3 = New System.Windows.Forms.Label()
		Me._lblAux_1 = New System.Windows.Forms.Label()
		Me._lblAux_4 = New System.Windows.Forms.Label()
		Me.fmePesquisa = New System.Windows.Forms.GroupBox()
		Me.lvwBairros = New System.Windows.Forms.ListView()
		Me.cmdNovo = New System.Windows.Forms.Button()
		Me.cmdExcluir = New System.Windows.Forms.Button()
		Me.cmdSair = New System.Windows.Forms.Button()
		Me.cmdSalvar = New System.Windows.Forms.Button()
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.fmeDados.SuspendLayout()
		Me.fmePesquisa.SuspendLayout()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.fmeDados.BackColor = System.Drawing.SystemColors.Control
		Me.fmeDados.Controls.Add(Me.txtIdBai)
		Me.fmeDados.Controls.Add(Me.cmbDistrito)
		Me.fmeDados.Controls.Add(Me.cmbUf)
		Me.fmeDados.Controls.Add(Me.cmbCidade)
		Me.fmeDados.Controls.Add(Me.txtIdUf)
		Me.fmeDados.Controls.Add(Me.txtCodigo)
		Me.fmeDados.Controls.Add(Me.txtIdDis)
		Me.fmeDados.Controls.Add(Me.txtIdCid)
		Me.fmeDados.Controls.Add(Me.txtBairro)
		Me.fmeDados.Controls.Add(Me._lblAux_0)
		Me.fmeDados.Controls.Add(Me._lblAux_2)
		Me.fmeDados.Controls.Add(Me._lblAux_3)
		Me.fmeDados.Controls.Add(Me._lblAux_1)
		Me.fmeDados.Controls.Add(Me._lblAux_4)
		Me.fmeDados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeDados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeDados.Location = New System.Drawing.Point(4, 233)
		Me.fmeDados.Name = "fmeDados"
		Me.fmeDados.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeDados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeDados.Size = New System.Drawing.Size(619, 115)
		Me.fmeDados.TabIndex = 5
		Me.fmeDados.TabStop = False
		Me.fmeDados.Text = "Dados"
		Me.txtIdBai.AcceptsReturn = True
		Me.txtIdBai.BackColor = System.Drawing.SystemColors.Control
		Me.txtIdBai.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdBai.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdBai.Location = New System.Drawing.Point(62, 87)
		Me.txtIdBai.MaxLength = 11
		Me.txtIdBai.Name = "txtIdBai"
		Me.txtIdBai.ReadOnly = True
		Me.txtIdBai.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdBai.Size = New System.Drawing.Size(74, 21)
		Me.txtIdBai.TabIndex = 20
		Me.txtIdBai.TabStop = False
		Me.txtIdBai.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.cmbDistrito.BackColor = System.Drawing.SystemColors.Window
		Me.cmbDistrito.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbDistrito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbDistrito.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbDistrito.Location = New System.Drawing.Point(141, 63)
		Me.cmbDistrito.Name = "cmbDistrito"
		Me.cmbDistrito.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbDistrito.Size = New System.Drawing.Size(473, 21)
		Me.cmbDistrito.TabIndex = 19
		Me.cmbUf.BackColor = System.Drawing.SystemColors.Window
		Me.cmbUf.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbUf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbUf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbUf.Items.AddRange(New Object(){"AC", "AL", "AP", "AM", "BA", "CE", "DF", "ES", "GO", "MA", "MT", "MS", "MG", "PA", "PB", "PR", "PE", "PI", "RJ", "RN", "RS", "RO", "RR", "SC", "SP", "SE", "TO"})
		Me.cmbUf.Location = New System.Drawing.Point(565, 15)
		Me.cmbUf.Name = "cmbUf"
		Me.cmbUf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbUf.Size = New System.Drawing.Size(49, 21)
		Me.cmbUf.TabIndex = 14
		Me.cmbCidade.BackColor = System.Drawing.SystemColors.Window
		Me.cmbCidade.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbCidade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbCidade.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbCidade.Location = New System.Drawing.Point(141, 39)
		Me.cmbCidade.Name = "cmbCidade"
		Me.cmbCidade.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbCidade.Size = New System.Drawing.Size(473, 21)
		Me.cmbCidade.TabIndex = 13
		Me.txtIdUf.AcceptsReturn = True
		Me.txtIdUf.BackColor = System.Drawing.SystemColors.Control
		Me.txtIdUf.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdUf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIdUf.Location = New System.Drawing.Point(489, 15)
		Me.txtIdUf.MaxLength = 11
		Me.txtIdUf.Name = "txtIdUf"
		Me.txtIdUf.ReadOnly = True
		Me.txtIdUf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdUf.Size = New System.Drawing.Size(74, 21)
		Me.txtIdUf.TabIndex = 12
		Me.txtIdUf.TabStop = False
		Me.txtIdUf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtCodigo.AcceptsReturn = True
		Me.txtCodigo.BackColor = System.Drawing.SystemColors.Control
		Me.txtCodigo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCodigo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCodigo.Location = New System.Drawing.Point(62, 15)
		Me.txtCodigo.MaxLength = 11
		Me.txtCodigo.Name = "txtCodigo"
		Me.txtCodigo.ReadOnly = True
		Me.txtCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCodigo.Size = New System.Drawing.Size(74, 21)
		Me.txtCodigo.TabIndex = 11
		Me.txtCodigo.TabStop = False
		Me.txtCodigo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
		Me.txtIdDis.TabIndex = 10
		Me.txtIdDis.TabStop = False
		Me.txtIdDis.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
		Me.txtIdCid.TabIndex = 9
		Me.txtIdCid.TabStop = False
		Me.txtIdCid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtBairro.AcceptsReturn = True
		Me.txtBairro.BackColor = System.Drawing.SystemColors.Window
		Me.txtBairro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBairro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBairro.Location = New System.Drawing.Point(141, 87)
		Me.txtBairro.MaxLength = 60
		Me.txtBairro.Name = "txtBairro"
		Me.txtBairro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBairro.Size = New System.Drawing.Size(473, 21)
		Me.txtBairro.TabIndex = 6
		Me._lblAux_0.AutoSize = True
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(10, 19)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(48, 13)
		Me._lblAux_0.TabIndex = 18
		Me._lblAux_0.Text = "Código:"
		Me._lblAux_2.AutoSize = True
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(10, 67)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(52, 13)
		Me._lblAux_2.TabIndex = 17
		Me._lblAux_2.Text = "Distrito:"
		Me._lblAux_3.AutoSize = True
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(462, 19)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(30, 13)
		Me._lblAux_3.TabIndex = 16
		Me._lblAux_3.Text = "U.F.:"
		Me._lblAux_1.AutoSize = True
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(10, 43)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(48, 13)
		Me._lblAux_1.TabIndex = 15
		Me._lblAux_1.Text = "Cidade:"
		Me._lblAux_4.AutoSize = True
		Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
		Me._lblAux_4.Location = New System.Drawing.Point(10, 91)
		Me._lblAux_4.Name = "_lblAux_4"
		Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_4.Size = New System.Drawing.Size(44, 13)
		Me._lblAux_4.TabIndex = 7
		Me._lblAux_4.Text = "Bairro:"
		Me.fmePesquisa.BackColor = System.Drawing.SystemColors.Control
		Me.fmePesquisa.Controls.Add(Me.lvwBairros)
		Me.fmePesquisa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmePesquisa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmePesquisa.Location = New System.Drawing.Point(4, 3)
		Me.fmePesquisa.Name = "fmePesquisa"
		Me.fmePesquisa.Padding = New System.Windows.Forms.Padding(0)
		Me.fmePesquisa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmePesquisa.Size = New System.Drawing.Size(619, 201)
		Me.fmePesquisa.TabIndex = 3
		Me.fmePesquisa.TabStop = False
		Me.fmePesquisa.Text = "Bairros Cadastrados"
		Me.lvwBairros.BackColor = System.Drawing.SystemColors.Window
		Me.lvwBairros.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lvwBairros.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvwBairros.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwBairros.FullRowSelect = True
		Me.lvwBairros.GridLines = True
		Me.lvwBairros.HideSelection = False
		Me.lvwBairros.Location = New System.Drawing.Point(8, 17)
		Me.lvwBairros.Name = "lvwBairros"
		Me.lvwBairros.Size = New System.Drawing.Size(604, 169)
		Me.lvwBairros.TabIndex = 2
		Me.lvwBairros.UseCompatibleStateImageBehavior = False
		Me.lvwBairros.View = System.Windows.Forms.View.Details
		Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNovo.Location = New System.Drawing.Point(331, 208)
		Me.cmdNovo.Name = "cmdNovo"
		Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNovo.Size = New System.Drawing.Size(73, 25)
		Me.cmdNovo.TabIndex = 0
		Me.cmdNovo.Text = "&Novo"
		Me.cmdNovo.UseVisualStyleBackColor = False
		Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExcluir.Location = New System.Drawing.Point(477, 208)
		Me.cmdExcluir.Name = "cmdExcluir"
		Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExcluir.Size = New System.Drawing.Size(73, 25)
		Me.cmdExcluir.TabIndex = 1
		Me.cmdExcluir.Text = "E&xcluir"
		Me.cmdExcluir.UseVisualStyleBackColor = False
		Me.cmdSair.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSair.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdSair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSair.Location = New System.Drawing.Point(550, 208)
		Me.cmdSair.Name = "cmdSair"
		Me.cmdSair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSair.Size = New System.Drawing.Size(73, 25)
		Me.cmdSair.TabIndex = 2
		Me.cmdSair.Text = "&Fechar"
		Me.cmdSair.UseVisualStyleBackColor = False
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Location = New System.Drawing.Point(404, 208)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(73, 25)
		Me.cmdSalvar.TabIndex = 8
		Me.cmdSalvar.Text = "&Salvar"
		Me.cmdSalvar.UseVisualStyleBackColor = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdSair
		Me.ClientSize = New System.Drawing.Size(628, 351)
		Me.ControlBox = False
		Me.Controls.Add(Me.fmeDados)
		Me.Controls.Add(Me.fmePesquisa)
		Me.Controls.Add(Me.cmdNovo)
		Me.Controls.Add(Me.cmdExcluir)
		Me.Controls.Add(Me.cmdSair)
		Me.Controls.Add(Me.cmdSalvar)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(16, 120)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(644, 390)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(644, 390)
		Me.Name = "frmCadastroBairros"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Cadastro de Bairros"
		Me.fmeDados.ResumeLayout(false)
		Me.fmeDados.PerformLayout
		Me.fmePesquisa.ResumeLayout(false)
		CType(Me.lblAux,System.ComponentModel.ISupportInitialize).EndInit
		Me.ResumeLayout(false)

End Sub
	Public WithEvents lvwBairros As System.Windows.Forms.ListView
#End Region
End Class
