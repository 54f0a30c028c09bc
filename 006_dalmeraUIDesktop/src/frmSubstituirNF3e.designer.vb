Partial Class frmSubstituirNF3e
	Inherits System.Windows.Forms.Form

#Region "Código gerado pelo Windows Form Designer"
	Friend WithEvents gbControles As System.Windows.Forms.GroupBox
	Friend WithEvents btnLimpar As System.Windows.Forms.Button
	Friend WithEvents btnGerar As System.Windows.Forms.Button
	Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
	Friend WithEvents cboMotivoSubstituicao As System.Windows.Forms.ComboBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents btnConsultar As System.Windows.Forms.Button
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents txtDiretorio As System.Windows.Forms.TextBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents gbList As System.Windows.Forms.GroupBox
	Public WithEvents Frame1 As System.Windows.Forms.Panel
	Public WithEvents txtNF As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents txtMensagem As System.Windows.Forms.RichTextBox
	Public WithEvents txtZLC As System.Windows.Forms.TextBox
	Public WithEvents labelNF As System.Windows.Forms.Label
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents lvNF3e As System.Windows.Forms.ListView
	Public WithEvents colId As System.Windows.Forms.ColumnHeader
	Public WithEvents colZLC As System.Windows.Forms.ColumnHeader
	Public WithEvents colNumNF As System.Windows.Forms.ColumnHeader
	Public WithEvents colNome As System.Windows.Forms.ColumnHeader
	Public WithEvents colValorTotal As System.Windows.Forms.ColumnHeader
	Public WithEvents colDtEmissao As System.Windows.Forms.ColumnHeader
	Public WithEvents colChave As System.Windows.Forms.ColumnHeader
	Public WithEvents colMensagem As System.Windows.Forms.ColumnHeader
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
	Public WithEvents mnuSubstituirNF3e As System.Windows.Forms.MenuItem
	Friend WithEvents tsMenuPrincipal As System.Windows.Forms.ToolStrip
	Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton

	'NOTA: O procedimento a seguir é exigido pelo Windows Form Designer
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSubstituirNF3e))
		Me.gbControles = New System.Windows.Forms.GroupBox()
		Me.btnLimpar = New System.Windows.Forms.Button()
		Me.btnGerar = New System.Windows.Forms.Button()
		Me.GroupBox5 = New System.Windows.Forms.GroupBox()
		Me.cboMotivoSubstituicao = New System.Windows.Forms.ComboBox()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.txtNF3e = New System.Windows.Forms.TextBox()
		Me.btnConsultar = New System.Windows.Forms.Button()
		Me.GroupBox4 = New System.Windows.Forms.GroupBox()
		Me.btnDiretorio = New System.Windows.Forms.Button()
		Me.txtDiretorio = New System.Windows.Forms.TextBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.fmeReferencia = New System.Windows.Forms.GroupBox()
		Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
		Me.lblMesAno = New System.Windows.Forms.Label()
		Me.fmeGrupo = New System.Windows.Forms.GroupBox()
		Me.opbGrupoA = New System.Windows.Forms.RadioButton()
		Me.opbGrupoB = New System.Windows.Forms.RadioButton()
		Me.gbList = New System.Windows.Forms.GroupBox()
		Me.frameDados1 = New System.Windows.Forms.Panel()
		Me.Frame1 = New System.Windows.Forms.Panel()
		Me.txtNF = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtMensagem = New System.Windows.Forms.RichTextBox()
		Me.txtZLC = New System.Windows.Forms.TextBox()
		Me.labelNF = New System.Windows.Forms.Label()
		Me.cmdFechar = New System.Windows.Forms.Button()
		Me.lvNF3e = New System.Windows.Forms.ListView()
		Me.colId = New System.Windows.Forms.ColumnHeader()
		Me.colZLC = New System.Windows.Forms.ColumnHeader()
		Me.colNumNF = New System.Windows.Forms.ColumnHeader()
		Me.colNome = New System.Windows.Forms.ColumnHeader()
		Me.colValorTotal = New System.Windows.Forms.ColumnHeader()
		Me.colDtEmissao = New System.Windows.Forms.ColumnHeader()
		Me.colChave = New System.Windows.Forms.ColumnHeader()
		Me.colMensagem = New System.Windows.Forms.ColumnHeader()
		Me.lblInfo = New System.Windows.Forms.Label()
		Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
		Me.mnuSubstituirNF3e = New System.Windows.Forms.MenuItem()
		Me.tsMenuPrincipal = New System.Windows.Forms.ToolStrip()
		Me.btFechar = New System.Windows.Forms.ToolStripButton()
		Me.gbControles.SuspendLayout()
		Me.GroupBox5.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		Me.fmeReferencia.SuspendLayout()
		Me.fmeGrupo.SuspendLayout()
		Me.gbList.SuspendLayout()
		Me.frameDados1.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.tsMenuPrincipal.SuspendLayout()
		Me.SuspendLayout()
		'
		'gbControles
		'
		Me.gbControles.Controls.Add(Me.btnLimpar)
		Me.gbControles.Controls.Add(Me.btnGerar)
		Me.gbControles.Controls.Add(Me.GroupBox5)
		Me.gbControles.Controls.Add(Me.GroupBox2)
		Me.gbControles.Controls.Add(Me.btnConsultar)
		Me.gbControles.Controls.Add(Me.GroupBox4)
		Me.gbControles.Controls.Add(Me.fmeReferencia)
		Me.gbControles.Controls.Add(Me.fmeGrupo)
		Me.gbControles.Location = New System.Drawing.Point(16, 69)
		Me.gbControles.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.gbControles.Name = "gbControles"
		Me.gbControles.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.gbControles.Size = New System.Drawing.Size(1036, 166)
		Me.gbControles.TabIndex = 0
		Me.gbControles.TabStop = False
		'
		'btnLimpar
		'
		Me.btnLimpar.Image = CType(resources.GetObject("btnLimpar.Image"), System.Drawing.Image)
		Me.btnLimpar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnLimpar.Location = New System.Drawing.Point(897, 95)
		Me.btnLimpar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.btnLimpar.MaximumSize = New System.Drawing.Size(117, 28)
		Me.btnLimpar.MinimumSize = New System.Drawing.Size(117, 28)
		Me.btnLimpar.Name = "btnLimpar"
		Me.btnLimpar.Size = New System.Drawing.Size(117, 28)
		Me.btnLimpar.TabIndex = 7
		Me.btnLimpar.Text = "&Limpar"
		Me.btnLimpar.UseVisualStyleBackColor = True
		'
		'btnGerar
		'
		Me.btnGerar.Image = My.Resources.ok_min
		Me.btnGerar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnGerar.Location = New System.Drawing.Point(897, 59)
		Me.btnGerar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.btnGerar.MaximumSize = New System.Drawing.Size(117, 28)
		Me.btnGerar.MinimumSize = New System.Drawing.Size(117, 28)
		Me.btnGerar.Name = "btnGerar"
		Me.btnGerar.Size = New System.Drawing.Size(117, 28)
		Me.btnGerar.TabIndex = 6
		Me.btnGerar.Text = "&Gerar"
		Me.btnGerar.UseVisualStyleBackColor = True
		'
		'GroupBox5
		'
		Me.GroupBox5.Controls.Add(Me.cboMotivoSubstituicao)
		Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox5.Location = New System.Drawing.Point(580, 12)
		Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.GroupBox5.Name = "GroupBox5"
		Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.GroupBox5.Size = New System.Drawing.Size(300, 80)
		Me.GroupBox5.TabIndex = 3
		Me.GroupBox5.TabStop = False
		Me.GroupBox5.Text = "Motivo da Substituição"
		'
		'cboMotivoSubstituicao
		'
		Me.cboMotivoSubstituicao.AccessibleDescription = "Tipo entidade"
		Me.cboMotivoSubstituicao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboMotivoSubstituicao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboMotivoSubstituicao.FormattingEnabled = True
		Me.cboMotivoSubstituicao.Items.AddRange(New Object() {"Solteiro(a)", "Casado(a)", "Separado(a)", "Divorciado(a)", "Viúvo(a)"})
		Me.cboMotivoSubstituicao.Location = New System.Drawing.Point(8, 26)
		Me.cboMotivoSubstituicao.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cboMotivoSubstituicao.Name = "cboMotivoSubstituicao"
		Me.cboMotivoSubstituicao.Size = New System.Drawing.Size(283, 25)
		Me.cboMotivoSubstituicao.TabIndex = 0
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.txtNF3e)
		Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox2.Location = New System.Drawing.Point(335, 11)
		Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.GroupBox2.Size = New System.Drawing.Size(237, 81)
		Me.GroupBox2.TabIndex = 2
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Nº Fatura Substitutiva"
		'
		'txtNF3e
		'
		Me.txtNF3e.AcceptsReturn = True
		Me.txtNF3e.BackColor = System.Drawing.Color.White
		Me.txtNF3e.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNF3e.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNF3e.Location = New System.Drawing.Point(33, 28)
		Me.txtNF3e.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.txtNF3e.MaxLength = 0
		Me.txtNF3e.Name = "txtNF3e"
		Me.txtNF3e.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNF3e.Size = New System.Drawing.Size(167, 23)
		Me.txtNF3e.TabIndex = 0
		'
		'btnConsultar
		'
		Me.btnConsultar.Image = My.Resources.search1
		Me.btnConsultar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnConsultar.Location = New System.Drawing.Point(897, 23)
		Me.btnConsultar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.btnConsultar.MaximumSize = New System.Drawing.Size(117, 28)
		Me.btnConsultar.MinimumSize = New System.Drawing.Size(117, 28)
		Me.btnConsultar.Name = "btnConsultar"
		Me.btnConsultar.Size = New System.Drawing.Size(117, 28)
		Me.btnConsultar.TabIndex = 5
		Me.btnConsultar.Text = "&Consultar"
		Me.btnConsultar.UseVisualStyleBackColor = True
		'
		'GroupBox4
		'
		Me.GroupBox4.Controls.Add(Me.btnDiretorio)
		Me.GroupBox4.Controls.Add(Me.txtDiretorio)
		Me.GroupBox4.Controls.Add(Me.Label5)
		Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox4.Location = New System.Drawing.Point(12, 92)
		Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.GroupBox4.Size = New System.Drawing.Size(827, 64)
		Me.GroupBox4.TabIndex = 4
		Me.GroupBox4.TabStop = False
		'
		'btnDiretorio
		'
		Me.btnDiretorio.BackColor = System.Drawing.SystemColors.Control
		Me.btnDiretorio.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnDiretorio.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnDiretorio.Image = CType(resources.GetObject("btnDiretorio.Image"), System.Drawing.Image)
		Me.btnDiretorio.Location = New System.Drawing.Point(771, 16)
		Me.btnDiretorio.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.btnDiretorio.Name = "btnDiretorio"
		Me.btnDiretorio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnDiretorio.Size = New System.Drawing.Size(47, 36)
		Me.btnDiretorio.TabIndex = 2
		Me.btnDiretorio.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnDiretorio.UseVisualStyleBackColor = False
		'
		'txtDiretorio
		'
		Me.txtDiretorio.BackColor = System.Drawing.SystemColors.Window
		Me.txtDiretorio.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDiretorio.Location = New System.Drawing.Point(100, 18)
		Me.txtDiretorio.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
		Me.txtDiretorio.MaxLength = 100
		Me.txtDiretorio.Name = "txtDiretorio"
		Me.txtDiretorio.ReadOnly = True
		Me.txtDiretorio.Size = New System.Drawing.Size(661, 27)
		Me.txtDiretorio.TabIndex = 1
		'
		'Label5
		'
		Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		Me.Label5.AutoSize = True
		Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.Location = New System.Drawing.Point(13, 25)
		Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(76, 17)
		Me.Label5.TabIndex = 0
		Me.Label5.Text = "Diretório:"
		'
		'fmeReferencia
		'
		Me.fmeReferencia.BackColor = System.Drawing.SystemColors.Control
		Me.fmeReferencia.Controls.Add(Me.dtpMesAno)
		Me.fmeReferencia.Controls.Add(Me.lblMesAno)
		Me.fmeReferencia.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeReferencia.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeReferencia.Location = New System.Drawing.Point(127, 10)
		Me.fmeReferencia.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.fmeReferencia.Name = "fmeReferencia"
		Me.fmeReferencia.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeReferencia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeReferencia.Size = New System.Drawing.Size(201, 82)
		Me.fmeReferencia.TabIndex = 1
		Me.fmeReferencia.TabStop = False
		Me.fmeReferencia.Text = "Referência"
		'
		'dtpMesAno
		'
		Me.dtpMesAno.CustomFormat = "MM/yyyy"
		Me.dtpMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpMesAno.Location = New System.Drawing.Point(91, 30)
		Me.dtpMesAno.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.dtpMesAno.Name = "dtpMesAno"
		Me.dtpMesAno.Size = New System.Drawing.Size(100, 24)
		Me.dtpMesAno.TabIndex = 0
		'
		'lblMesAno
		'
		Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
		Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMesAno.Location = New System.Drawing.Point(9, 34)
		Me.lblMesAno.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblMesAno.Name = "lblMesAno"
		Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMesAno.Size = New System.Drawing.Size(83, 16)
		Me.lblMesAno.TabIndex = 0
		Me.lblMesAno.Text = "Mês/Ano:"
		'
		'fmeGrupo
		'
		Me.fmeGrupo.BackColor = System.Drawing.SystemColors.Control
		Me.fmeGrupo.Controls.Add(Me.opbGrupoA)
		Me.fmeGrupo.Controls.Add(Me.opbGrupoB)
		Me.fmeGrupo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fmeGrupo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeGrupo.Location = New System.Drawing.Point(12, 10)
		Me.fmeGrupo.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.fmeGrupo.Name = "fmeGrupo"
		Me.fmeGrupo.Padding = New System.Windows.Forms.Padding(0)
		Me.fmeGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fmeGrupo.Size = New System.Drawing.Size(108, 82)
		Me.fmeGrupo.TabIndex = 0
		Me.fmeGrupo.TabStop = False
		Me.fmeGrupo.Text = "Grupo"
		'
		'opbGrupoA
		'
		Me.opbGrupoA.BackColor = System.Drawing.SystemColors.Control
		Me.opbGrupoA.Cursor = System.Windows.Forms.Cursors.Default
		Me.opbGrupoA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opbGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opbGrupoA.Location = New System.Drawing.Point(9, 16)
		Me.opbGrupoA.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.opbGrupoA.Name = "opbGrupoA"
		Me.opbGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbGrupoA.Size = New System.Drawing.Size(88, 26)
		Me.opbGrupoA.TabIndex = 1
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
		Me.opbGrupoB.Location = New System.Drawing.Point(9, 43)
		Me.opbGrupoB.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.opbGrupoB.Name = "opbGrupoB"
		Me.opbGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opbGrupoB.Size = New System.Drawing.Size(89, 27)
		Me.opbGrupoB.TabIndex = 0
		Me.opbGrupoB.TabStop = True
		Me.opbGrupoB.Text = "Grupo B"
		Me.opbGrupoB.UseVisualStyleBackColor = False
		'
		'gbList
		'
		Me.gbList.Controls.Add(Me.frameDados1)
		Me.gbList.Controls.Add(Me.lvNF3e)
		Me.gbList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.gbList.Location = New System.Drawing.Point(16, 236)
		Me.gbList.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.gbList.Name = "gbList"
		Me.gbList.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.gbList.Size = New System.Drawing.Size(1327, 369)
		Me.gbList.TabIndex = 0
		Me.gbList.TabStop = False
		Me.gbList.Text = "Fatura a Substituir"
		'
		'frameDados1
		'
		Me.frameDados1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		Me.frameDados1.BackColor = System.Drawing.Color.Black
		Me.frameDados1.Controls.Add(Me.Frame1)
		Me.frameDados1.Cursor = System.Windows.Forms.Cursors.Default
		Me.frameDados1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameDados1.Location = New System.Drawing.Point(81, 7)
		Me.frameDados1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.frameDados1.Name = "frameDados1"
		Me.frameDados1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameDados1.Size = New System.Drawing.Size(1140, 270)
		Me.frameDados1.TabIndex = 2
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.txtNF)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Controls.Add(Me.Label3)
		Me.Frame1.Controls.Add(Me.txtMensagem)
		Me.Frame1.Controls.Add(Me.txtZLC)
		Me.Frame1.Controls.Add(Me.labelNF)
		Me.Frame1.Controls.Add(Me.cmdFechar)
		Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(13, 21)
		Me.Frame1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(1111, 240)
		Me.Frame1.TabIndex = 0
		'
		'txtNF
		'
		Me.txtNF.AcceptsReturn = True
		Me.txtNF.BackColor = System.Drawing.Color.White
		Me.txtNF.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNF.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNF.Location = New System.Drawing.Point(344, 23)
		Me.txtNF.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.txtNF.MaxLength = 0
		Me.txtNF.Name = "txtNF"
		Me.txtNF.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNF.Size = New System.Drawing.Size(128, 23)
		Me.txtNF.TabIndex = 1
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(204, 27)
		Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(155, 17)
		Me.Label1.TabIndex = 70
		Me.Label1.Text = "Número Nota Fiscal:"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(15, 63)
		Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(148, 17)
		Me.Label3.TabIndex = 68
		Me.Label3.Text = "Mensagem retorno:"
		'
		'txtMensagem
		'
		Me.txtMensagem.Location = New System.Drawing.Point(17, 82)
		Me.txtMensagem.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.txtMensagem.Name = "txtMensagem"
		Me.txtMensagem.Size = New System.Drawing.Size(1076, 112)
		Me.txtMensagem.TabIndex = 2
		Me.txtMensagem.Text = ""
		'
		'txtZLC
		'
		Me.txtZLC.AcceptsReturn = True
		Me.txtZLC.BackColor = System.Drawing.Color.White
		Me.txtZLC.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZLC.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZLC.Location = New System.Drawing.Point(56, 20)
		Me.txtZLC.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.txtZLC.MaxLength = 0
		Me.txtZLC.Name = "txtZLC"
		Me.txtZLC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZLC.Size = New System.Drawing.Size(128, 23)
		Me.txtZLC.TabIndex = 0
		'
		'labelNF
		'
		Me.labelNF.AutoSize = True
		Me.labelNF.BackColor = System.Drawing.SystemColors.Control
		Me.labelNF.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelNF.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelNF.Location = New System.Drawing.Point(13, 23)
		Me.labelNF.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.labelNF.Name = "labelNF"
		Me.labelNF.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelNF.Size = New System.Drawing.Size(42, 17)
		Me.labelNF.TabIndex = 12
		Me.labelNF.Text = "ZLC:"
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Image = My.Resources.remove_min
		Me.cmdFechar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdFechar.Location = New System.Drawing.Point(995, 201)
		Me.cmdFechar.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(97, 31)
		Me.cmdFechar.TabIndex = 3
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'lvNF3e
		'
		Me.lvNF3e.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colId, Me.colZLC, Me.colNumNF, Me.colNome, Me.colValorTotal, Me.colDtEmissao, Me.colChave, Me.colMensagem})
		Me.lvNF3e.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lvNF3e.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvNF3e.FullRowSelect = True
		Me.lvNF3e.HideSelection = False
		Me.lvNF3e.Location = New System.Drawing.Point(4, 20)
		Me.lvNF3e.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.lvNF3e.MultiSelect = False
		Me.lvNF3e.Name = "lvNF3e"
		Me.lvNF3e.Size = New System.Drawing.Size(1319, 345)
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
		'colMensagem
		'
		Me.colMensagem.Width = 0
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblInfo.Location = New System.Drawing.Point(20, 612)
		Me.lblInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(1318, 19)
		Me.lblInfo.TabIndex = 59
		'
		'ContextMenu1
		'
		Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSubstituirNF3e})
		'
		'mnuSubstituirNF3e
		'
		Me.mnuSubstituirNF3e.Index = 0
		Me.mnuSubstituirNF3e.Text = "&Substituir NF3e"
		Me.mnuSubstituirNF3e.Visible = False
		'
		'tsMenuPrincipal
		'
		Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btFechar})
		Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
		Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
		Me.tsMenuPrincipal.Size = New System.Drawing.Size(1284, 59)
		Me.tsMenuPrincipal.TabIndex = 1
		Me.tsMenuPrincipal.Text = "ToolStrip1"
		'
		'btFechar
		'
		Me.btFechar.Image = My.Resources.remove
		Me.btFechar.ImageTransparentColor = System.Drawing.Color.Silver
		Me.btFechar.Name = "btFechar"
		Me.btFechar.Size = New System.Drawing.Size(56, 56)
		Me.btFechar.Text = "&Fechar"
		Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'frmSubstituirNF3e
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(1284, 638)
		Me.ControlBox = False
		Me.Controls.Add(Me.tsMenuPrincipal)
		Me.Controls.Add(Me.lblInfo)
		Me.Controls.Add(Me.gbList)
		Me.Controls.Add(Me.gbControles)
		Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.Name = "frmSubstituirNF3e"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Substituir NF3e"
		Me.gbControles.ResumeLayout(False)
		Me.GroupBox5.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.GroupBox4.ResumeLayout(False)
		Me.GroupBox4.PerformLayout()
		Me.fmeReferencia.ResumeLayout(False)
		Me.fmeGrupo.ResumeLayout(False)
		Me.gbList.ResumeLayout(False)
		Me.frameDados1.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.tsMenuPrincipal.ResumeLayout(False)
		Me.tsMenuPrincipal.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
