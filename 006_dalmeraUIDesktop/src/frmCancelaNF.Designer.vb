<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCancelaNF
	Inherits System.Windows.Forms.Form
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
	Public WithEvents txtMotivo As System.Windows.Forms.TextBox
	Public WithEvents dtpCancelamento As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_6 As System.Windows.Forms.Label
	Public WithEvents _lblAux_5 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents txtVecto As System.Windows.Forms.TextBox
	Public WithEvents txtSituacao As System.Windows.Forms.TextBox
	Public WithEvents txtUnidId As System.Windows.Forms.TextBox
	Public WithEvents txtConsId As System.Windows.Forms.TextBox
	Public WithEvents txtEmissao As System.Windows.Forms.TextBox
	Public WithEvents txtPagto As System.Windows.Forms.TextBox
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents txtNome As System.Windows.Forms.TextBox
	Public WithEvents txtTa As System.Windows.Forms.TextBox
	Public WithEvents _lblAux_10 As System.Windows.Forms.Label
	Public WithEvents _lblAux_9 As System.Windows.Forms.Label
	Public WithEvents _lblAux_8 As System.Windows.Forms.Label
	Public WithEvents _lblAux_7 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents txtNumNf As System.Windows.Forms.TextBox
	Public WithEvents cmdBusca As System.Windows.Forms.Button
	Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdProcessar As System.Windows.Forms.Button
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.txtMotivo = New System.Windows.Forms.TextBox
		Me.dtpCancelamento = New System.Windows.Forms.DateTimePicker
		Me._lblAux_6 = New System.Windows.Forms.Label
		Me._lblAux_5 = New System.Windows.Forms.Label
		Me._fmeAux_1 = New System.Windows.Forms.GroupBox
		Me.txtVlrLiq = New System.Windows.Forms.TextBox
		Me.txtVecto = New System.Windows.Forms.TextBox
		Me.txtSituacao = New System.Windows.Forms.TextBox
		Me.txtUnidId = New System.Windows.Forms.TextBox
		Me.txtConsId = New System.Windows.Forms.TextBox
		Me.txtEmissao = New System.Windows.Forms.TextBox
		Me.txtPagto = New System.Windows.Forms.TextBox
		Me.txtZona = New System.Windows.Forms.TextBox
		Me.txtLivro = New System.Windows.Forms.TextBox
		Me.txtConta = New System.Windows.Forms.TextBox
		Me.txtNome = New System.Windows.Forms.TextBox
		Me.txtTa = New System.Windows.Forms.TextBox
		Me._lblAux_10 = New System.Windows.Forms.Label
		Me._lblAux_9 = New System.Windows.Forms.Label
		Me._lblAux_8 = New System.Windows.Forms.Label
		Me._lblAux_7 = New System.Windows.Forms.Label
		Me._lblAux_0 = New System.Windows.Forms.Label
		Me._lblAux_1 = New System.Windows.Forms.Label
		Me._lblAux_4 = New System.Windows.Forms.Label
		Me._fmeAux_0 = New System.Windows.Forms.GroupBox
		Me.txtNumNf = New System.Windows.Forms.TextBox
		Me.cmdBusca = New System.Windows.Forms.Button
		Me.dtpMesAno = New System.Windows.Forms.DateTimePicker
		Me._lblAux_2 = New System.Windows.Forms.Label
		Me._lblAux_3 = New System.Windows.Forms.Label
		Me.cmdFechar = New System.Windows.Forms.Button
		Me.cmdProcessar = New System.Windows.Forms.Button
		Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
		Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.txtGrupo = New System.Windows.Forms.TextBox
		Me.Frame1.SuspendLayout()
		Me._fmeAux_1.SuspendLayout()
		Me._fmeAux_0.SuspendLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.txtMotivo)
		Me.Frame1.Controls.Add(Me.dtpCancelamento)
		Me.Frame1.Controls.Add(Me._lblAux_6)
		Me.Frame1.Controls.Add(Me._lblAux_5)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(5, 181)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(436, 95)
		Me.Frame1.TabIndex = 14
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Dados Cancelamento"
		Me.txtMotivo.AcceptsReturn = True
		Me.txtMotivo.BackColor = System.Drawing.SystemColors.Window
		Me.txtMotivo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMotivo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMotivo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMotivo.Location = New System.Drawing.Point(43, 41)
		Me.txtMotivo.MaxLength = 100
		Me.txtMotivo.Multiline = True
		Me.txtMotivo.Name = "txtMotivo"
		Me.txtMotivo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMotivo.Size = New System.Drawing.Size(387, 42)
		Me.txtMotivo.TabIndex = 17
		Me.dtpCancelamento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpCancelamento.Location = New System.Drawing.Point(43, 17)
		Me.dtpCancelamento.Name = "dtpCancelamento"
		Me.dtpCancelamento.Size = New System.Drawing.Size(84, 21)
		Me.dtpCancelamento.TabIndex = 21
		Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
		Me._lblAux_6.Location = New System.Drawing.Point(3, 43)
		Me._lblAux_6.Name = "_lblAux_6"
		Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_6.Size = New System.Drawing.Size(41, 16)
		Me._lblAux_6.TabIndex = 16
		Me._lblAux_6.Text = "Motivo"
		Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
		Me._lblAux_5.Location = New System.Drawing.Point(3, 24)
		Me._lblAux_5.Name = "_lblAux_5"
		Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_5.Size = New System.Drawing.Size(41, 16)
		Me._lblAux_5.TabIndex = 15
		Me._lblAux_5.Text = "Data"
		Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_1.Controls.Add(Me.txtGrupo)
		Me._fmeAux_1.Controls.Add(Me.txtVlrLiq)
		Me._fmeAux_1.Controls.Add(Me.txtVecto)
		Me._fmeAux_1.Controls.Add(Me.txtSituacao)
		Me._fmeAux_1.Controls.Add(Me.txtUnidId)
		Me._fmeAux_1.Controls.Add(Me.txtConsId)
		Me._fmeAux_1.Controls.Add(Me.txtEmissao)
		Me._fmeAux_1.Controls.Add(Me.txtPagto)
		Me._fmeAux_1.Controls.Add(Me.txtZona)
		Me._fmeAux_1.Controls.Add(Me.txtLivro)
		Me._fmeAux_1.Controls.Add(Me.txtConta)
		Me._fmeAux_1.Controls.Add(Me.txtNome)
		Me._fmeAux_1.Controls.Add(Me.txtTa)
		Me._fmeAux_1.Controls.Add(Me._lblAux_10)
		Me._fmeAux_1.Controls.Add(Me._lblAux_9)
		Me._fmeAux_1.Controls.Add(Me._lblAux_8)
		Me._fmeAux_1.Controls.Add(Me._lblAux_7)
		Me._fmeAux_1.Controls.Add(Me._lblAux_0)
		Me._fmeAux_1.Controls.Add(Me._lblAux_1)
		Me._fmeAux_1.Controls.Add(Me._lblAux_4)
		Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
		Me._fmeAux_1.Location = New System.Drawing.Point(5, 56)
		Me._fmeAux_1.Name = "_fmeAux_1"
		Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_1.Size = New System.Drawing.Size(436, 122)
		Me._fmeAux_1.TabIndex = 5
		Me._fmeAux_1.TabStop = False
		Me._fmeAux_1.Text = "Dados do Consumidor"
		Me.txtVlrLiq.AcceptsReturn = True
		Me.txtVlrLiq.BackColor = System.Drawing.SystemColors.Control
		Me.txtVlrLiq.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVlrLiq.ForeColor = System.Drawing.SystemColors.MenuText
		Me.txtVlrLiq.Location = New System.Drawing.Point(7, 98)
		Me.txtVlrLiq.MaxLength = 0
		Me.txtVlrLiq.Name = "txtVlrLiq"
		Me.txtVlrLiq.ReadOnly = True
		Me.txtVlrLiq.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVlrLiq.Size = New System.Drawing.Size(57, 21)
		Me.txtVlrLiq.TabIndex = 32
		Me.txtVlrLiq.TabStop = False
		Me.txtVlrLiq.Visible = False
		Me.txtVecto.AcceptsReturn = True
		Me.txtVecto.BackColor = System.Drawing.SystemColors.Control
		Me.txtVecto.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVecto.ForeColor = System.Drawing.SystemColors.MenuText
		Me.txtVecto.Location = New System.Drawing.Point(347, 44)
		Me.txtVecto.MaxLength = 0
		Me.txtVecto.Name = "txtVecto"
		Me.txtVecto.ReadOnly = True
		Me.txtVecto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVecto.Size = New System.Drawing.Size(81, 21)
		Me.txtVecto.TabIndex = 27
		Me.txtVecto.TabStop = False
		Me.txtVecto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtSituacao.AcceptsReturn = True
		Me.txtSituacao.BackColor = System.Drawing.SystemColors.Control
		Me.txtSituacao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSituacao.ForeColor = System.Drawing.SystemColors.MenuText
		Me.txtSituacao.Location = New System.Drawing.Point(347, 16)
		Me.txtSituacao.MaxLength = 0
		Me.txtSituacao.Name = "txtSituacao"
		Me.txtSituacao.ReadOnly = True
		Me.txtSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSituacao.Size = New System.Drawing.Size(81, 21)
		Me.txtSituacao.TabIndex = 26
		Me.txtSituacao.TabStop = False
		Me.txtSituacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtUnidId.AcceptsReturn = True
		Me.txtUnidId.BackColor = System.Drawing.SystemColors.Control
		Me.txtUnidId.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtUnidId.ForeColor = System.Drawing.SystemColors.MenuText
		Me.txtUnidId.Location = New System.Drawing.Point(437, 44)
		Me.txtUnidId.MaxLength = 0
		Me.txtUnidId.Name = "txtUnidId"
		Me.txtUnidId.ReadOnly = True
		Me.txtUnidId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtUnidId.Size = New System.Drawing.Size(69, 21)
		Me.txtUnidId.TabIndex = 25
		Me.txtUnidId.TabStop = False
		Me.txtUnidId.Visible = False
		Me.txtConsId.AcceptsReturn = True
		Me.txtConsId.BackColor = System.Drawing.SystemColors.Control
		Me.txtConsId.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConsId.ForeColor = System.Drawing.SystemColors.MenuText
		Me.txtConsId.Location = New System.Drawing.Point(437, 16)
		Me.txtConsId.MaxLength = 0
		Me.txtConsId.Name = "txtConsId"
		Me.txtConsId.ReadOnly = True
		Me.txtConsId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConsId.Size = New System.Drawing.Size(69, 21)
		Me.txtConsId.TabIndex = 24
		Me.txtConsId.TabStop = False
		Me.txtConsId.Visible = False
		Me.txtEmissao.AcceptsReturn = True
		Me.txtEmissao.BackColor = System.Drawing.SystemColors.Control
		Me.txtEmissao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEmissao.ForeColor = System.Drawing.SystemColors.MenuText
		Me.txtEmissao.Location = New System.Drawing.Point(201, 44)
		Me.txtEmissao.MaxLength = 0
		Me.txtEmissao.Name = "txtEmissao"
		Me.txtEmissao.ReadOnly = True
		Me.txtEmissao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEmissao.Size = New System.Drawing.Size(81, 21)
		Me.txtEmissao.TabIndex = 23
		Me.txtEmissao.TabStop = False
		Me.txtEmissao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtPagto.AcceptsReturn = True
		Me.txtPagto.BackColor = System.Drawing.SystemColors.Control
		Me.txtPagto.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPagto.ForeColor = System.Drawing.SystemColors.MenuText
		Me.txtPagto.Location = New System.Drawing.Point(80, 44)
		Me.txtPagto.MaxLength = 0
		Me.txtPagto.Name = "txtPagto"
		Me.txtPagto.ReadOnly = True
		Me.txtPagto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPagto.Size = New System.Drawing.Size(67, 21)
		Me.txtPagto.TabIndex = 22
		Me.txtPagto.TabStop = False
		Me.txtPagto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtZona.AcceptsReturn = True
		Me.txtZona.BackColor = System.Drawing.SystemColors.Control
		Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZona.Location = New System.Drawing.Point(79, 17)
		Me.txtZona.MaxLength = 0
		Me.txtZona.Name = "txtZona"
		Me.txtZona.ReadOnly = True
		Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZona.Size = New System.Drawing.Size(37, 21)
		Me.txtZona.TabIndex = 8
		Me.txtZona.TabStop = False
		Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtLivro.AcceptsReturn = True
		Me.txtLivro.BackColor = System.Drawing.SystemColors.Control
		Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLivro.Location = New System.Drawing.Point(119, 17)
		Me.txtLivro.MaxLength = 0
		Me.txtLivro.Name = "txtLivro"
		Me.txtLivro.ReadOnly = True
		Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLivro.Size = New System.Drawing.Size(28, 21)
		Me.txtLivro.TabIndex = 9
		Me.txtLivro.TabStop = False
		Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtConta.AcceptsReturn = True
		Me.txtConta.BackColor = System.Drawing.SystemColors.Control
		Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtConta.Location = New System.Drawing.Point(151, 17)
		Me.txtConta.MaxLength = 0
		Me.txtConta.Name = "txtConta"
		Me.txtConta.ReadOnly = True
		Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtConta.Size = New System.Drawing.Size(57, 21)
		Me.txtConta.TabIndex = 10
		Me.txtConta.TabStop = False
		Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.txtNome.AcceptsReturn = True
		Me.txtNome.BackColor = System.Drawing.SystemColors.Control
		Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNome.ForeColor = System.Drawing.SystemColors.MenuText
		Me.txtNome.Location = New System.Drawing.Point(80, 71)
		Me.txtNome.MaxLength = 0
		Me.txtNome.Name = "txtNome"
		Me.txtNome.ReadOnly = True
		Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNome.Size = New System.Drawing.Size(349, 21)
		Me.txtNome.TabIndex = 13
		Me.txtNome.TabStop = False
		Me.txtTa.AcceptsReturn = True
		Me.txtTa.BackColor = System.Drawing.SystemColors.Control
		Me.txtTa.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTa.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTa.Location = New System.Drawing.Point(254, 17)
		Me.txtTa.MaxLength = 0
		Me.txtTa.Name = "txtTa"
		Me.txtTa.ReadOnly = True
		Me.txtTa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTa.Size = New System.Drawing.Size(28, 21)
		Me.txtTa.TabIndex = 11
		Me.txtTa.TabStop = False
		Me.txtTa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me._lblAux_10.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
		Me._lblAux_10.Location = New System.Drawing.Point(284, 48)
		Me._lblAux_10.Name = "_lblAux_10"
		Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_10.Size = New System.Drawing.Size(65, 13)
		Me._lblAux_10.TabIndex = 31
		Me._lblAux_10.Text = "Vencimento"
		Me._lblAux_9.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
		Me._lblAux_9.Location = New System.Drawing.Point(153, 47)
		Me._lblAux_9.Name = "_lblAux_9"
		Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_9.Size = New System.Drawing.Size(47, 12)
		Me._lblAux_9.TabIndex = 30
		Me._lblAux_9.Text = "Emissão"
		Me._lblAux_8.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
		Me._lblAux_8.Location = New System.Drawing.Point(6, 46)
		Me._lblAux_8.Name = "_lblAux_8"
		Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_8.Size = New System.Drawing.Size(62, 16)
		Me._lblAux_8.TabIndex = 29
		Me._lblAux_8.Text = "Pagamento"
		Me._lblAux_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
		Me._lblAux_7.Location = New System.Drawing.Point(290, 18)
		Me._lblAux_7.Name = "_lblAux_7"
		Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_7.Size = New System.Drawing.Size(54, 16)
		Me._lblAux_7.TabIndex = 28
		Me._lblAux_7.Text = "Situação"
		Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
		Me._lblAux_0.Location = New System.Drawing.Point(6, 19)
		Me._lblAux_0.Name = "_lblAux_0"
		Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_0.Size = New System.Drawing.Size(77, 16)
		Me._lblAux_0.TabIndex = 6
		Me._lblAux_0.Text = "Identificação"
		Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
		Me._lblAux_1.Location = New System.Drawing.Point(6, 72)
		Me._lblAux_1.Name = "_lblAux_1"
		Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_1.Size = New System.Drawing.Size(62, 16)
		Me._lblAux_1.TabIndex = 12
		Me._lblAux_1.Text = "Nome"
		Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
		Me._lblAux_4.Location = New System.Drawing.Point(203, 19)
		Me._lblAux_4.Name = "_lblAux_4"
		Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_4.Size = New System.Drawing.Size(62, 16)
		Me._lblAux_4.TabIndex = 7
		Me._lblAux_4.Text = "Grupo"
		Me._lblAux_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
		Me._fmeAux_0.Controls.Add(Me.txtNumNf)
		Me._fmeAux_0.Controls.Add(Me.cmdBusca)
		Me._fmeAux_0.Controls.Add(Me.dtpMesAno)
		Me._fmeAux_0.Controls.Add(Me._lblAux_2)
		Me._fmeAux_0.Controls.Add(Me._lblAux_3)
		Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
		Me._fmeAux_0.Location = New System.Drawing.Point(5, 4)
		Me._fmeAux_0.Name = "_fmeAux_0"
		Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fmeAux_0.Size = New System.Drawing.Size(436, 47)
		Me._fmeAux_0.TabIndex = 0
		Me._fmeAux_0.TabStop = False
		Me.txtNumNf.AcceptsReturn = True
		Me.txtNumNf.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumNf.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumNf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNumNf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumNf.Location = New System.Drawing.Point(80, 18)
		Me.txtNumNf.MaxLength = 9
		Me.txtNumNf.Name = "txtNumNf"
		Me.txtNumNf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumNf.Size = New System.Drawing.Size(115, 21)
		Me.txtNumNf.TabIndex = 3
		Me.txtNumNf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.cmdBusca.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBusca.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBusca.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBusca.Location = New System.Drawing.Point(387, 15)
		Me.cmdBusca.Name = "cmdBusca"
		Me.cmdBusca.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBusca.Size = New System.Drawing.Size(30, 25)
		Me.cmdBusca.TabIndex = 4
		Me.cmdBusca.Text = "..."
		Me.cmdBusca.UseVisualStyleBackColor = False
		Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpMesAno.Location = New System.Drawing.Point(299, 18)
		Me.dtpMesAno.Name = "dtpMesAno"
		Me.dtpMesAno.Size = New System.Drawing.Size(82, 21)
		Me.dtpMesAno.TabIndex = 20
		Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
		Me._lblAux_2.Location = New System.Drawing.Point(226, 20)
		Me._lblAux_2.Name = "_lblAux_2"
		Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_2.Size = New System.Drawing.Size(82, 16)
		Me._lblAux_2.TabIndex = 2
		Me._lblAux_2.Text = "Mês/Ano Fat."
		Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
		Me._lblAux_3.Location = New System.Drawing.Point(8, 20)
		Me._lblAux_3.Name = "_lblAux_3"
		Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblAux_3.Size = New System.Drawing.Size(65, 16)
		Me._lblAux_3.TabIndex = 1
		Me._lblAux_3.Text = "Número NF:"
		Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFechar.Location = New System.Drawing.Point(368, 280)
		Me.cmdFechar.Name = "cmdFechar"
		Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
		Me.cmdFechar.TabIndex = 19
		Me.cmdFechar.Text = "&Fechar"
		Me.cmdFechar.UseVisualStyleBackColor = False
		Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdProcessar.Location = New System.Drawing.Point(292, 280)
		Me.cmdProcessar.Name = "cmdProcessar"
		Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProcessar.Size = New System.Drawing.Size(73, 25)
		Me.cmdProcessar.TabIndex = 18
		Me.cmdProcessar.Text = "&Processar"
		Me.cmdProcessar.UseVisualStyleBackColor = False
		Me.txtGrupo.AcceptsReturn = True
		Me.txtGrupo.BackColor = System.Drawing.SystemColors.Control
		Me.txtGrupo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtGrupo.ForeColor = System.Drawing.SystemColors.MenuText
		Me.txtGrupo.Location = New System.Drawing.Point(59, 98)
		Me.txtGrupo.MaxLength = 0
		Me.txtGrupo.Name = "txtGrupo"
		Me.txtGrupo.ReadOnly = True
		Me.txtGrupo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtGrupo.Size = New System.Drawing.Size(57, 21)
		Me.txtGrupo.TabIndex = 33
		Me.txtGrupo.TabStop = False
		Me.txtGrupo.Visible = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(448, 309)
		Me.ControlBox = False
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me._fmeAux_1)
		Me.Controls.Add(Me._fmeAux_0)
		Me.Controls.Add(Me.cmdFechar)
		Me.Controls.Add(Me.cmdProcessar)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(284, 220)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(464, 348)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(464, 348)
		Me.Name = "frmCancelaNF"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Cancelamento de Nota Fiscal"
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me._fmeAux_1.ResumeLayout(False)
		Me._fmeAux_1.PerformLayout()
		Me._fmeAux_0.ResumeLayout(False)
		Me._fmeAux_0.PerformLayout()
		CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents txtVlrLiq As System.Windows.Forms.TextBox
	Public WithEvents txtGrupo As System.Windows.Forms.TextBox
#End Region 
End Class
