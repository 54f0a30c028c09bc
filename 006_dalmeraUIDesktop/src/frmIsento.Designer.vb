Imports System.Drawing.Point
Imports System.Drawing.PointF
Imports System.Drawing.Size
Imports System.Drawing.SizeF
Imports System.Drawing.Rectangle
Imports System.Drawing.RectangleF
Imports System.Drawing.Bitmap
Imports System.Drawing.Font

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmIsento
#Region "Código gerado pelo Windows Form Designer "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents chkReCobrar As System.Windows.Forms.CheckBox
	Public WithEvents txtUsuario As System.Windows.Forms.TextBox
	Public WithEvents grid As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents cmdPesquisar As System.Windows.Forms.Button
	Public WithEvents txtFiltroConta As System.Windows.Forms.TextBox
	Public WithEvents txtFiltroLivro As System.Windows.Forms.TextBox
	Public WithEvents txtFiltroZona As System.Windows.Forms.TextBox
	Public WithEvents txtMesAno As System.Windows.Forms.TextBox
	Public WithEvents lblZLC As System.Windows.Forms.Label
	Public WithEvents lblMesAno As System.Windows.Forms.Label
	Public WithEvents frame1 As System.Windows.Forms.GroupBox
	Public WithEvents chkIsento As System.Windows.Forms.CheckBox
	Public WithEvents txtDias As System.Windows.Forms.TextBox
	Public WithEvents txtCM As System.Windows.Forms.TextBox
	Public WithEvents txtJuros As System.Windows.Forms.TextBox
	Public WithEvents txtMulta As System.Windows.Forms.TextBox
	Public WithEvents txtNf As System.Windows.Forms.TextBox
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents txtNome As System.Windows.Forms.TextBox
	Public WithEvents lblUsuario As System.Windows.Forms.Label
	Public WithEvents lblDias As System.Windows.Forms.Label
	Public WithEvents lblCM As System.Windows.Forms.Label
	Public WithEvents lblJuros As System.Windows.Forms.Label
	Public WithEvents lblMulta As System.Windows.Forms.Label
	Public WithEvents lblNf As System.Windows.Forms.Label
	Public WithEvents lblConta As System.Windows.Forms.Label
	Public WithEvents lblLivro As System.Windows.Forms.Label
	Public WithEvents lblZona As System.Windows.Forms.Label
	Public WithEvents lblNome As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIsento))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkReCobrar = New System.Windows.Forms.CheckBox()
		Me.txtUsuario = New System.Windows.Forms.TextBox()
		Me.Frame2 = New System.Windows.Forms.GroupBox()
		Me.grid = New AxMSFlexGridLib.AxMSFlexGrid()
		Me.cmdFechar = New System.Windows.Forms.Button()
		Me.cmdSalvar = New System.Windows.Forms.Button()
		Me.frame1 = New System.Windows.Forms.GroupBox()
		Me.cmdPesquisar = New System.Windows.Forms.Button()
		Me.txtFiltroConta = New System.Windows.Forms.TextBox()
		Me.txtFiltroLivro = New System.Windows.Forms.TextBox()
		Me.txtFiltroZona = New System.Windows.Forms.TextBox()
		Me.txtMesAno = New System.Windows.Forms.TextBox()
		Me.lblZLC = New System.Windows.Forms.Label()
		Me.lblMesAno = New System.Windows.Forms.Label()
		Me.chkIsento = New System.Windows.Forms.CheckBox()
		Me.txtDias = New System.Windows.Forms.TextBox()
		Me.txtCM = New System.Windows.Forms.TextBox()
		Me.txtJuros = New System.Windows.Forms.TextBox()
		Me.txtMulta = New System.Windows.Forms.TextBox()
		Me.txtNf = New System.Windows.Forms.TextBox()
		Me.txtConta = New System.Windows.Forms.TextBox()
		Me.txtLivro = New System.Windows.Forms.TextBox()
		Me.txtZona = New System.Windows.Forms.TextBox()
		Me.txtNome = New System.Windows.Forms.TextBox()
		Me.lblUsuario = New System.Windows.Forms.Label()
		Me.lblDias = New System.Windows.Forms.Label()
		Me.lblCM = New System.Windows.Forms.Label()
		Me.lblJuros = New System.Windows.Forms.Label()
		Me.lblMulta = New System.Windows.Forms.Label()
		Me.lblNf = New System.Windows.Forms.Label()
		Me.lblConta = New System.Windows.Forms.Label()
		Me.lblLivro = New System.Windows.Forms.Label()
		Me.lblZona = New System.Windows.Forms.Label()
		Me.lblNome = New System.Windows.Forms.Label()
		Me.Frame2.SuspendLayout()
		CType(Me.grid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'chkReCobrar
		'
		Me.chkReCobrar.BackColor = System.Drawing.SystemColors.Control
		Me.chkReCobrar.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkReCobrar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkReCobrar.Location = New System.Drawing.Point(189, 352)
		Me.chkReCobrar.Name = "chkReCobrar"
		Me.chkReCobrar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkReCobrar.Size = New System.Drawing.Size(121, 18)
		Me.chkReCobrar.TabIndex = 33
		Me.chkReCobrar.Text = "Cobrar Novamente"
		Me.chkReCobrar.UseVisualStyleBackColor = False
		'
		'txtUsuario
		'
		Me.txtUsuario.AcceptsReturn = True
		Me.txtUsuario.BackColor = System.Drawing.SystemColors.InactiveBorder
		Me.txtUsuario.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUsuario.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUsuario.Location = New System.Drawing.Point(48, 376)
		Me.txtUsuario.MaxLength = 0
		Me.txtUsuario.Name = "txtUsuario"
		Me.txtUsuario.ReadOnly = True
		Me.txtUsuario.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUsuario.Size = New System.Drawing.Size(113, 21)
		Me.txtUsuario.TabIndex = 32
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.grid)
		Me.Frame2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(8, 64)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(457, 201)
		Me.Frame2.TabIndex = 29
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Unidades Consumidoras"
		'
		'grid
		'
		Me.grid.Location = New System.Drawing.Point(8, 16)
		Me.grid.Name = "grid"
		Me.grid.OcxState = CType(resources.GetObject("grid.OcxState"), System.Windows.Forms.AxHost.State)
		Me.grid.Size = New System.Drawing.Size(441, 177)
		Me.grid.TabIndex = 5
		'
		'cmdFechar
		'
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(376, 376)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(89, 25)
		Me.cmdFechar.TabIndex = 8
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		'
		'cmdSalvar
		'
		Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSalvar.Location = New System.Drawing.Point(280, 376)
		Me.cmdSalvar.Name = "cmdSalvar"
		Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSalvar.Size = New System.Drawing.Size(89, 25)
		Me.cmdSalvar.TabIndex = 7
		Me.cmdSalvar.Text = "&Salvar"
		Me.cmdSalvar.UseVisualStyleBackColor = False
		'
		'frame1
		'
		Me.frame1.BackColor = System.Drawing.SystemColors.Control
		Me.frame1.Controls.Add(Me.cmdPesquisar)
		Me.frame1.Controls.Add(Me.txtFiltroConta)
		Me.frame1.Controls.Add(Me.txtFiltroLivro)
		Me.frame1.Controls.Add(Me.txtFiltroZona)
		Me.frame1.Controls.Add(Me.txtMesAno)
		Me.frame1.Controls.Add(Me.lblZLC)
		Me.frame1.Controls.Add(Me.lblMesAno)
		Me.frame1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frame1.Location = New System.Drawing.Point(8, 8)
		Me.frame1.Name = "frame1"
		Me.frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frame1.Size = New System.Drawing.Size(457, 49)
		Me.frame1.TabIndex = 27
		Me.frame1.TabStop = False
		Me.frame1.Text = "Filtro"
		'
		'cmdPesquisar
		'
		Me.cmdPesquisar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPesquisar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPesquisar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPesquisar.Location = New System.Drawing.Point(384, 16)
		Me.cmdPesquisar.Name = "cmdPesquisar"
		Me.cmdPesquisar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPesquisar.Size = New System.Drawing.Size(65, 21)
		Me.cmdPesquisar.TabIndex = 4
		Me.cmdPesquisar.Text = "&Pesquisar"
		Me.cmdPesquisar.UseVisualStyleBackColor = False
		'
		'txtFiltroConta
		'
		Me.txtFiltroConta.AcceptsReturn = True
		Me.txtFiltroConta.BackColor = System.Drawing.SystemColors.Window
		Me.txtFiltroConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFiltroConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFiltroConta.Location = New System.Drawing.Point(328, 16)
		Me.txtFiltroConta.MaxLength = 6
		Me.txtFiltroConta.Name = "txtFiltroConta"
		Me.txtFiltroConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFiltroConta.Size = New System.Drawing.Size(49, 21)
		Me.txtFiltroConta.TabIndex = 3
		Me.txtFiltroConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtFiltroLivro
		'
		Me.txtFiltroLivro.AcceptsReturn = True
		Me.txtFiltroLivro.BackColor = System.Drawing.SystemColors.Window
		Me.txtFiltroLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFiltroLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFiltroLivro.Location = New System.Drawing.Point(296, 16)
		Me.txtFiltroLivro.MaxLength = 2
		Me.txtFiltroLivro.Name = "txtFiltroLivro"
		Me.txtFiltroLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFiltroLivro.Size = New System.Drawing.Size(25, 21)
		Me.txtFiltroLivro.TabIndex = 2
		Me.txtFiltroLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtFiltroZona
		'
		Me.txtFiltroZona.AcceptsReturn = True
		Me.txtFiltroZona.BackColor = System.Drawing.SystemColors.Window
		Me.txtFiltroZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFiltroZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFiltroZona.Location = New System.Drawing.Point(256, 16)
		Me.txtFiltroZona.MaxLength = 3
		Me.txtFiltroZona.Name = "txtFiltroZona"
		Me.txtFiltroZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFiltroZona.Size = New System.Drawing.Size(33, 21)
		Me.txtFiltroZona.TabIndex = 1
		Me.txtFiltroZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtMesAno
		'
		Me.txtMesAno.AcceptsReturn = True
		Me.txtMesAno.BackColor = System.Drawing.SystemColors.Window
		Me.txtMesAno.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMesAno.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMesAno.Location = New System.Drawing.Point(64, 16)
		Me.txtMesAno.MaxLength = 7
		Me.txtMesAno.Name = "txtMesAno"
		Me.txtMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMesAno.Size = New System.Drawing.Size(73, 21)
		Me.txtMesAno.TabIndex = 0
		Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblZLC
		'
		Me.lblZLC.AutoSize = True
		Me.lblZLC.BackColor = System.Drawing.SystemColors.Control
		Me.lblZLC.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblZLC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblZLC.Location = New System.Drawing.Point(144, 20)
		Me.lblZLC.Name = "lblZLC"
		Me.lblZLC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblZLC.Size = New System.Drawing.Size(111, 13)
		Me.lblZLC.TabIndex = 30
		Me.lblZLC.Text = "Zona/Livro/Conta:"
		'
		'lblMesAno
		'
		Me.lblMesAno.AutoSize = True
		Me.lblMesAno.BackColor = System.Drawing.SystemColors.Control
		Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMesAno.Location = New System.Drawing.Point(5, 19)
		Me.lblMesAno.Name = "lblMesAno"
		Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMesAno.Size = New System.Drawing.Size(61, 13)
		Me.lblMesAno.TabIndex = 28
		Me.lblMesAno.Text = "Mês/Ano:"
		'
		'chkIsento
		'
		Me.chkIsento.BackColor = System.Drawing.SystemColors.Control
		Me.chkIsento.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkIsento.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkIsento.Location = New System.Drawing.Point(48, 352)
		Me.chkIsento.Name = "chkIsento"
		Me.chkIsento.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkIsento.Size = New System.Drawing.Size(105, 16)
		Me.chkIsento.TabIndex = 6
		Me.chkIsento.Text = "Isento"
		Me.chkIsento.UseVisualStyleBackColor = False
		'
		'txtDias
		'
		Me.txtDias.AcceptsReturn = True
		Me.txtDias.BackColor = System.Drawing.SystemColors.Control
		Me.txtDias.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDias.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDias.Location = New System.Drawing.Point(432, 296)
		Me.txtDias.MaxLength = 0
		Me.txtDias.Name = "txtDias"
		Me.txtDias.ReadOnly = True
		Me.txtDias.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDias.Size = New System.Drawing.Size(33, 21)
		Me.txtDias.TabIndex = 26
		Me.txtDias.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtCM
		'
		Me.txtCM.AcceptsReturn = True
		Me.txtCM.BackColor = System.Drawing.SystemColors.Control
		Me.txtCM.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCM.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCM.Location = New System.Drawing.Point(384, 320)
		Me.txtCM.MaxLength = 0
		Me.txtCM.Name = "txtCM"
		Me.txtCM.ReadOnly = True
		Me.txtCM.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCM.Size = New System.Drawing.Size(81, 21)
		Me.txtCM.TabIndex = 24
		Me.txtCM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtJuros
		'
		Me.txtJuros.AcceptsReturn = True
		Me.txtJuros.BackColor = System.Drawing.SystemColors.Control
		Me.txtJuros.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtJuros.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtJuros.Location = New System.Drawing.Point(176, 320)
		Me.txtJuros.MaxLength = 0
		Me.txtJuros.Name = "txtJuros"
		Me.txtJuros.ReadOnly = True
		Me.txtJuros.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtJuros.Size = New System.Drawing.Size(81, 21)
		Me.txtJuros.TabIndex = 22
		Me.txtJuros.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtMulta
		'
		Me.txtMulta.AcceptsReturn = True
		Me.txtMulta.BackColor = System.Drawing.SystemColors.Control
		Me.txtMulta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMulta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMulta.Location = New System.Drawing.Point(48, 320)
		Me.txtMulta.MaxLength = 0
		Me.txtMulta.Name = "txtMulta"
		Me.txtMulta.ReadOnly = True
		Me.txtMulta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMulta.Size = New System.Drawing.Size(81, 21)
		Me.txtMulta.TabIndex = 20
		Me.txtMulta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNf
		'
		Me.txtNf.AcceptsReturn = True
		Me.txtNf.BackColor = System.Drawing.SystemColors.Control
		Me.txtNf.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNf.Location = New System.Drawing.Point(288, 296)
		Me.txtNf.MaxLength = 0
		Me.txtNf.Name = "txtNf"
		Me.txtNf.ReadOnly = True
		Me.txtNf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNf.Size = New System.Drawing.Size(65, 21)
		Me.txtNf.TabIndex = 18
		Me.txtNf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtConta
		'
		Me.txtConta.AcceptsReturn = True
		Me.txtConta.BackColor = System.Drawing.SystemColors.Control
		Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConta.Location = New System.Drawing.Point(192, 296)
		Me.txtConta.MaxLength = 0
		Me.txtConta.Name = "txtConta"
		Me.txtConta.ReadOnly = True
		Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConta.Size = New System.Drawing.Size(49, 21)
		Me.txtConta.TabIndex = 16
		Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtLivro
		'
		Me.txtLivro.AcceptsReturn = True
		Me.txtLivro.BackColor = System.Drawing.SystemColors.Control
		Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLivro.Location = New System.Drawing.Point(120, 296)
		Me.txtLivro.MaxLength = 0
		Me.txtLivro.Name = "txtLivro"
		Me.txtLivro.ReadOnly = True
		Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLivro.Size = New System.Drawing.Size(25, 21)
		Me.txtLivro.TabIndex = 15
		Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtZona
		'
		Me.txtZona.AcceptsReturn = True
		Me.txtZona.BackColor = System.Drawing.SystemColors.Control
		Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZona.Location = New System.Drawing.Point(48, 296)
		Me.txtZona.MaxLength = 0
		Me.txtZona.Name = "txtZona"
		Me.txtZona.ReadOnly = True
		Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZona.Size = New System.Drawing.Size(33, 21)
		Me.txtZona.TabIndex = 14
		Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtNome
		'
		Me.txtNome.AcceptsReturn = True
		Me.txtNome.BackColor = System.Drawing.SystemColors.Control
		Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNome.Location = New System.Drawing.Point(48, 272)
		Me.txtNome.MaxLength = 0
		Me.txtNome.Name = "txtNome"
		Me.txtNome.ReadOnly = True
		Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNome.Size = New System.Drawing.Size(417, 21)
		Me.txtNome.TabIndex = 10
		'
		'lblUsuario
		'
		Me.lblUsuario.AutoSize = True
		Me.lblUsuario.BackColor = System.Drawing.SystemColors.Control
		Me.lblUsuario.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUsuario.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUsuario.Location = New System.Drawing.Point(8, 376)
		Me.lblUsuario.Name = "lblUsuario"
		Me.lblUsuario.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUsuario.Size = New System.Drawing.Size(47, 13)
		Me.lblUsuario.TabIndex = 31
		Me.lblUsuario.Text = "Usuário:"
		'
		'lblDias
		'
		Me.lblDias.AutoSize = True
		Me.lblDias.BackColor = System.Drawing.SystemColors.Control
		Me.lblDias.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDias.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDias.Location = New System.Drawing.Point(368, 296)
		Me.lblDias.Name = "lblDias"
		Me.lblDias.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDias.Size = New System.Drawing.Size(66, 13)
		Me.lblDias.TabIndex = 25
		Me.lblDias.Text = "Dias Atraso:"
		'
		'lblCM
		'
		Me.lblCM.AutoSize = True
		Me.lblCM.BackColor = System.Drawing.SystemColors.Control
		Me.lblCM.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCM.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCM.Location = New System.Drawing.Point(280, 320)
		Me.lblCM.Name = "lblCM"
		Me.lblCM.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCM.Size = New System.Drawing.Size(106, 13)
		Me.lblCM.TabIndex = 23
		Me.lblCM.Text = "Correção Monetária:"
		'
		'lblJuros
		'
		Me.lblJuros.AutoSize = True
		Me.lblJuros.BackColor = System.Drawing.SystemColors.Control
		Me.lblJuros.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblJuros.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblJuros.Location = New System.Drawing.Point(144, 320)
		Me.lblJuros.Name = "lblJuros"
		Me.lblJuros.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblJuros.Size = New System.Drawing.Size(37, 13)
		Me.lblJuros.TabIndex = 21
		Me.lblJuros.Text = "Juros:"
		'
		'lblMulta
		'
		Me.lblMulta.AutoSize = True
		Me.lblMulta.BackColor = System.Drawing.SystemColors.Control
		Me.lblMulta.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMulta.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMulta.Location = New System.Drawing.Point(8, 320)
		Me.lblMulta.Name = "lblMulta"
		Me.lblMulta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMulta.Size = New System.Drawing.Size(37, 13)
		Me.lblMulta.TabIndex = 19
		Me.lblMulta.Text = "Multa:"
		'
		'lblNf
		'
		Me.lblNf.AutoSize = True
		Me.lblNf.BackColor = System.Drawing.SystemColors.Control
		Me.lblNf.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNf.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNf.Location = New System.Drawing.Point(248, 296)
		Me.lblNf.Name = "lblNf"
		Me.lblNf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNf.Size = New System.Drawing.Size(39, 13)
		Me.lblNf.TabIndex = 17
		Me.lblNf.Text = "Nº NF:"
		'
		'lblConta
		'
		Me.lblConta.AutoSize = True
		Me.lblConta.BackColor = System.Drawing.SystemColors.Control
		Me.lblConta.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblConta.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblConta.Location = New System.Drawing.Point(152, 296)
		Me.lblConta.Name = "lblConta"
		Me.lblConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblConta.Size = New System.Drawing.Size(40, 13)
		Me.lblConta.TabIndex = 13
		Me.lblConta.Text = "Conta:"
		'
		'lblLivro
		'
		Me.lblLivro.AutoSize = True
		Me.lblLivro.BackColor = System.Drawing.SystemColors.Control
		Me.lblLivro.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLivro.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLivro.Location = New System.Drawing.Point(88, 296)
		Me.lblLivro.Name = "lblLivro"
		Me.lblLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLivro.Size = New System.Drawing.Size(34, 13)
		Me.lblLivro.TabIndex = 12
		Me.lblLivro.Text = "Livro:"
		'
		'lblZona
		'
		Me.lblZona.AutoSize = True
		Me.lblZona.BackColor = System.Drawing.SystemColors.Control
		Me.lblZona.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblZona.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblZona.Location = New System.Drawing.Point(8, 296)
		Me.lblZona.Name = "lblZona"
		Me.lblZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblZona.Size = New System.Drawing.Size(35, 13)
		Me.lblZona.TabIndex = 11
		Me.lblZona.Text = "Zona:"
		'
		'lblNome
		'
		Me.lblNome.AutoSize = True
		Me.lblNome.BackColor = System.Drawing.SystemColors.Control
		Me.lblNome.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNome.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNome.Location = New System.Drawing.Point(8, 272)
		Me.lblNome.Name = "lblNome"
		Me.lblNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNome.Size = New System.Drawing.Size(38, 13)
		Me.lblNome.TabIndex = 9
		Me.lblNome.Text = "Nome:"
		'
		'frmIsento
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(474, 404)
		Me.ControlBox = False
		Me.Controls.Add(Me.chkReCobrar)
		Me.Controls.Add(Me.txtUsuario)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdSalvar)
		Me.Controls.Add(Me.frame1)
		Me.Controls.Add(Me.chkIsento)
		Me.Controls.Add(Me.txtDias)
		Me.Controls.Add(Me.txtCM)
		Me.Controls.Add(Me.txtJuros)
		Me.Controls.Add(Me.txtMulta)
		Me.Controls.Add(Me.txtNf)
		Me.Controls.Add(Me.txtConta)
		Me.Controls.Add(Me.txtLivro)
		Me.Controls.Add(Me.txtZona)
		Me.Controls.Add(Me.txtNome)
		Me.Controls.Add(Me.lblUsuario)
		Me.Controls.Add(Me.lblDias)
		Me.Controls.Add(Me.lblCM)
		Me.Controls.Add(Me.lblJuros)
		Me.Controls.Add(Me.lblMulta)
		Me.Controls.Add(Me.lblNf)
		Me.Controls.Add(Me.lblConta)
		Me.Controls.Add(Me.lblLivro)
		Me.Controls.Add(Me.lblZona)
		Me.Controls.Add(Me.lblNome)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmIsento"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Isenção de unidades consumidoras"
		Me.Frame2.ResumeLayout(False)
		CType(Me.grid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frame1.ResumeLayout(False)
		Me.frame1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
