<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConsultaNF3e
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsultaNF3e))
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.GroupBox4 = New System.Windows.Forms.GroupBox()
		Me.cbReferencia = New System.Windows.Forms.CheckBox()
		Me.cbIdentificacao = New System.Windows.Forms.CheckBox()
		Me.btnLimpar = New System.Windows.Forms.Button()
		Me.btnConsultar = New System.Windows.Forms.Button()
		Me.fmeGrupo = New System.Windows.Forms.GroupBox()
		Me.opbGrupoA = New System.Windows.Forms.RadioButton()
		Me.opbGrupoB = New System.Windows.Forms.RadioButton()
		Me.fmeReferencia = New System.Windows.Forms.GroupBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.dtpMesAnoAte = New System.Windows.Forms.DateTimePicker()
		Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
		Me.lblMesAno = New System.Windows.Forms.Label()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.txtConta = New System.Windows.Forms.TextBox()
		Me.txtLivro = New System.Windows.Forms.TextBox()
		Me.txtZona = New System.Windows.Forms.TextBox()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.btn_Fechar = New System.Windows.Forms.Button()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.lvNF3e = New System.Windows.Forms.ListView()
		Me.colId = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.colZLC = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.colNumNF = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.colNome = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.colValorTotal = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.colDtEmissao = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.colChave = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.colCancelada = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
		Me.mnuCopiarChave = New System.Windows.Forms.MenuItem()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		Me.fmeGrupo.SuspendLayout()
		Me.fmeReferencia.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.SuspendLayout()
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.GroupBox4)
		Me.GroupBox1.Controls.Add(Me.btnLimpar)
		Me.GroupBox1.Controls.Add(Me.btnConsultar)
		Me.GroupBox1.Controls.Add(Me.fmeGrupo)
		Me.GroupBox1.Controls.Add(Me.fmeReferencia)
		Me.GroupBox1.Controls.Add(Me.GroupBox2)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(776, 116)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		'
		'GroupBox4
		'
		Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
		Me.GroupBox4.Controls.Add(Me.cbReferencia)
		Me.GroupBox4.Controls.Add(Me.cbIdentificacao)
		Me.GroupBox4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox4.Location = New System.Drawing.Point(507, 19)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Padding = New System.Windows.Forms.Padding(0)
		Me.GroupBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBox4.Size = New System.Drawing.Size(150, 84)
		Me.GroupBox4.TabIndex = 3
		Me.GroupBox4.TabStop = False
		Me.GroupBox4.Text = "Opções de Consulta"
		'
		'cbReferencia
		'
		Me.cbReferencia.AutoSize = True
		Me.cbReferencia.Checked = True
		Me.cbReferencia.CheckState = System.Windows.Forms.CheckState.Checked
		Me.cbReferencia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cbReferencia.Location = New System.Drawing.Point(9, 55)
		Me.cbReferencia.Name = "cbReferencia"
		Me.cbReferencia.Size = New System.Drawing.Size(78, 17)
		Me.cbReferencia.TabIndex = 1
		Me.cbReferencia.Text = "Referência"
		Me.cbReferencia.UseVisualStyleBackColor = True
		'
		'cbIdentificacao
		'
		Me.cbIdentificacao.AutoSize = True
		Me.cbIdentificacao.Checked = True
		Me.cbIdentificacao.CheckState = System.Windows.Forms.CheckState.Checked
		Me.cbIdentificacao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cbIdentificacao.Location = New System.Drawing.Point(9, 24)
		Me.cbIdentificacao.Name = "cbIdentificacao"
		Me.cbIdentificacao.Size = New System.Drawing.Size(110, 17)
		Me.cbIdentificacao.TabIndex = 0
		Me.cbIdentificacao.Text = "Zona/Livro/Conta"
		Me.cbIdentificacao.UseVisualStyleBackColor = True
		'
		'btnLimpar
		'
		Me.btnLimpar.Image = CType(resources.GetObject("btnLimpar.Image"), System.Drawing.Image)
		Me.btnLimpar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnLimpar.Location = New System.Drawing.Point(663, 58)
		Me.btnLimpar.Name = "btnLimpar"
		Me.btnLimpar.Size = New System.Drawing.Size(84, 23)
		Me.btnLimpar.TabIndex = 5
		Me.btnLimpar.Text = "Limpar"
		Me.btnLimpar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.btnLimpar.UseVisualStyleBackColor = True
		'
		'btnConsultar
		'
		Me.btnConsultar.Image = My.Resources.Resources.search1
		Me.btnConsultar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnConsultar.Location = New System.Drawing.Point(664, 19)
		Me.btnConsultar.Name = "btnConsultar"
		Me.btnConsultar.Size = New System.Drawing.Size(83, 28)
		Me.btnConsultar.TabIndex = 4
		Me.btnConsultar.Text = "Consultar"
		Me.btnConsultar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.btnConsultar.UseVisualStyleBackColor = True
		'
		'fmeGrupo
		'
		Me.fmeGrupo.BackColor = System.Drawing.SystemColors.Control
		Me.fmeGrupo.Controls.Add(Me.opbGrupoA)
		Me.fmeGrupo.Controls.Add(Me.opbGrupoB)
		Me.fmeGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeGrupo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeGrupo.Location = New System.Drawing.Point(412, 19)
		Me.fmeGrupo.Name = "fmeGrupo"
		Me.fmeGrupo.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeGrupo.Size = New System.Drawing.Size(89, 84)
		Me.fmeGrupo.TabIndex = 2
		Me.fmeGrupo.TabStop = False
		Me.fmeGrupo.Text = "Grupo"
		'
		'opbGrupoA
		'
		Me.opbGrupoA.BackColor = System.Drawing.SystemColors.Control
		Me.opbGrupoA.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbGrupoA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opbGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbGrupoA.Location = New System.Drawing.Point(7, 20)
		Me.opbGrupoA.Name = "opbGrupoA"
		Me.opbGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbGrupoA.Size = New System.Drawing.Size(79, 21)
		Me.opbGrupoA.TabIndex = 0
		Me.opbGrupoA.Text = "Grupo A"
		Me.opbGrupoA.UseVisualStyleBackColor = False
		'
		'opbGrupoB
		'
		Me.opbGrupoB.BackColor = System.Drawing.SystemColors.Control
		Me.opbGrupoB.Checked = True
		Me.opbGrupoB.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbGrupoB.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opbGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbGrupoB.Location = New System.Drawing.Point(6, 51)
		Me.opbGrupoB.Name = "opbGrupoB"
		Me.opbGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbGrupoB.Size = New System.Drawing.Size(80, 22)
		Me.opbGrupoB.TabIndex = 1
		Me.opbGrupoB.TabStop = True
		Me.opbGrupoB.Text = "Grupo B"
		Me.opbGrupoB.UseVisualStyleBackColor = False
		'
		'fmeReferencia
		'
		Me.fmeReferencia.BackColor = System.Drawing.SystemColors.Control
		Me.fmeReferencia.Controls.Add(Me.Label1)
		Me.fmeReferencia.Controls.Add(Me.dtpMesAnoAte)
		Me.fmeReferencia.Controls.Add(Me.dtpMesAno)
		Me.fmeReferencia.Controls.Add(Me.lblMesAno)
		Me.fmeReferencia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeReferencia.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeReferencia.Location = New System.Drawing.Point(151, 19)
		Me.fmeReferencia.Name = "fmeReferencia"
		Me.fmeReferencia.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeReferencia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeReferencia.Size = New System.Drawing.Size(252, 84)
		Me.fmeReferencia.TabIndex = 1
		Me.fmeReferencia.TabStop = False
		Me.fmeReferencia.Text = "Referência"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(137, 34)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(30, 13)
		Me.Label1.TabIndex = 2
		Me.Label1.Text = "Até:"
		'
		'dtpMesAnoAte
		'
		Me.dtpMesAnoAte.CustomFormat = "MM/yyyy"
		Me.dtpMesAnoAte.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtpMesAnoAte.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpMesAnoAte.Location = New System.Drawing.Point(173, 30)
		Me.dtpMesAnoAte.Name = "dtpMesAnoAte"
		Me.dtpMesAnoAte.Size = New System.Drawing.Size(68, 21)
		Me.dtpMesAnoAte.TabIndex = 1
		'
		'dtpMesAno
		'
		Me.dtpMesAno.CustomFormat = "MM/yyyy"
		Me.dtpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpMesAno.Location = New System.Drawing.Point(68, 30)
		Me.dtpMesAno.Name = "dtpMesAno"
		Me.dtpMesAno.Size = New System.Drawing.Size(67, 21)
		Me.dtpMesAno.TabIndex = 0
		'
		'lblMesAno
		'
		Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
		Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMesAno.Location = New System.Drawing.Point(7, 34)
		Me.lblMesAno.Name = "lblMesAno"
		Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMesAno.Size = New System.Drawing.Size(62, 13)
		Me.lblMesAno.TabIndex = 0
		Me.lblMesAno.Text = "Mês/Ano:"
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.txtConta)
		Me.GroupBox2.Controls.Add(Me.txtLivro)
		Me.GroupBox2.Controls.Add(Me.txtZona)
		Me.GroupBox2.Controls.Add(Me.Label8)
		Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox2.Location = New System.Drawing.Point(6, 19)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(139, 84)
		Me.GroupBox2.TabIndex = 0
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Identificação"
		'
		'txtConta
		'
		Me.txtConta.AcceptsReturn = True
		Me.txtConta.BackColor = System.Drawing.SystemColors.Window
		Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConta.Location = New System.Drawing.Point(75, 40)
		Me.txtConta.MaxLength = 6
		Me.txtConta.Name = "txtConta"
		Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConta.Size = New System.Drawing.Size(49, 21)
		Me.txtConta.TabIndex = 2
		Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtLivro
		'
		Me.txtLivro.AcceptsReturn = True
		Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
		Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLivro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLivro.Location = New System.Drawing.Point(45, 40)
		Me.txtLivro.MaxLength = 2
		Me.txtLivro.Name = "txtLivro"
		Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLivro.Size = New System.Drawing.Size(33, 21)
		Me.txtLivro.TabIndex = 1
		Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtZona
		'
		Me.txtZona.AcceptsReturn = True
		Me.txtZona.BackColor = System.Drawing.SystemColors.Window
		Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZona.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZona.Location = New System.Drawing.Point(13, 40)
		Me.txtZona.MaxLength = 3
		Me.txtZona.Name = "txtZona"
		Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZona.Size = New System.Drawing.Size(33, 21)
		Me.txtZona.TabIndex = 0
		Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(10, 24)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(109, 13)
		Me.Label8.TabIndex = 0
		Me.Label8.Text = "Zona/Livro/Conta"
		'
		'btn_Fechar
		'
		Me.btn_Fechar.BackColor = System.Drawing.SystemColors.Control
		Me.btn_Fechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_Fechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_Fechar.Image = My.Resources.Resources.remove
		Me.btn_Fechar.Location = New System.Drawing.Point(815, 16)
		Me.btn_Fechar.Name = "btn_Fechar"
		Me.btn_Fechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_Fechar.Size = New System.Drawing.Size(73, 57)
		Me.btn_Fechar.TabIndex = 1
		Me.btn_Fechar.Text = "&Fechar"
		Me.btn_Fechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btn_Fechar.UseVisualStyleBackColor = False
		'
		'GroupBox3
		'
		Me.GroupBox3.Controls.Add(Me.lvNF3e)
		Me.GroupBox3.Location = New System.Drawing.Point(12, 134)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(1059, 322)
		Me.GroupBox3.TabIndex = 2
		Me.GroupBox3.TabStop = False
		'
		'lvNF3e
		'
		Me.lvNF3e.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colId, Me.colZLC, Me.colNumNF, Me.colNome, Me.colValorTotal, Me.colDtEmissao, Me.colChave, Me.colCancelada})
		Me.lvNF3e.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lvNF3e.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvNF3e.FullRowSelect = True
		Me.lvNF3e.HideSelection = False
		Me.lvNF3e.Location = New System.Drawing.Point(3, 16)
		Me.lvNF3e.MultiSelect = False
		Me.lvNF3e.Name = "lvNF3e"
		Me.lvNF3e.Size = New System.Drawing.Size(1053, 303)
		Me.lvNF3e.TabIndex = 0
		Me.lvNF3e.UseCompatibleStateImageBehavior = False
		Me.lvNF3e.View = System.Windows.Forms.View.Details
		'
		'colId
		'
		Me.colId.DisplayIndex = 5
		Me.colId.Text = "Id"
		Me.colId.Width = 0
		'
		'colZLC
		'
		Me.colZLC.DisplayIndex = 0
		Me.colZLC.Text = "ZLC"
		Me.colZLC.Width = 80
		'
		'colNumNF
		'
		Me.colNumNF.DisplayIndex = 1
		Me.colNumNF.Text = "Num. NF"
		'
		'colNome
		'
		Me.colNome.DisplayIndex = 2
		Me.colNome.Text = "Nome"
		Me.colNome.Width = 350
		'
		'colValorTotal
		'
		Me.colValorTotal.DisplayIndex = 3
		Me.colValorTotal.Text = "Valor Total"
		Me.colValorTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.colValorTotal.Width = 90
		'
		'colDtEmissao
		'
		Me.colDtEmissao.DisplayIndex = 4
		Me.colDtEmissao.Text = "Dt. Emissão"
		Me.colDtEmissao.Width = 100
		'
		'colChave
		'
		Me.colChave.Text = "Chave NF3e"
		Me.colChave.Width = 300
		'
		'colCancelada
		'
		Me.colCancelada.Text = "Cancelada"
		Me.colCancelada.Width = 80
		'
		'ContextMenu1
		'
		Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCopiarChave})
		'
		'mnuCopiarChave
		'
		Me.mnuCopiarChave.Index = 0
		Me.mnuCopiarChave.Text = "Copiar Chave"
		'
		'frmConsultaNF3e
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(1082, 488)
		Me.ControlBox = False
		Me.Controls.Add(Me.GroupBox3)
		Me.Controls.Add(Me.btn_Fechar)
		Me.Controls.Add(Me.GroupBox1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Name = "frmConsultaNF3e"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Consulta de Faturas - NF3e"
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox4.ResumeLayout(False)
		Me.GroupBox4.PerformLayout()
		Me.fmeGrupo.ResumeLayout(False)
		Me.fmeReferencia.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.GroupBox3.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents fmeReferencia As System.Windows.Forms.GroupBox
	Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents lblMesAno As System.Windows.Forms.Label
	Public WithEvents fmeGrupo As System.Windows.Forms.GroupBox
	Public WithEvents opbGrupoA As System.Windows.Forms.RadioButton
	Public WithEvents opbGrupoB As System.Windows.Forms.RadioButton
	Friend WithEvents btnConsultar As System.Windows.Forms.Button
	Friend WithEvents btnLimpar As System.Windows.Forms.Button
	Public WithEvents btn_Fechar As System.Windows.Forms.Button
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents lvNF3e As System.Windows.Forms.ListView
	Friend WithEvents colZLC As System.Windows.Forms.ColumnHeader
	Friend WithEvents colNumNF As System.Windows.Forms.ColumnHeader
	Friend WithEvents colNome As System.Windows.Forms.ColumnHeader
	Friend WithEvents colValorTotal As System.Windows.Forms.ColumnHeader
	Friend WithEvents colDtEmissao As System.Windows.Forms.ColumnHeader
	Friend WithEvents colId As System.Windows.Forms.ColumnHeader
	Friend WithEvents colChave As System.Windows.Forms.ColumnHeader
	Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
	Friend WithEvents mnuCopiarChave As System.Windows.Forms.MenuItem
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents dtpMesAnoAte As System.Windows.Forms.DateTimePicker
	Public WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cbReferencia As System.Windows.Forms.CheckBox
    Friend WithEvents cbIdentificacao As System.Windows.Forms.CheckBox
    Friend WithEvents colCancelada As ColumnHeader
#End Region
End Class
