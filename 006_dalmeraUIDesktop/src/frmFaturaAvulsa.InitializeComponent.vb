' Lays out the standalone-invoice form: zone, book and account boxes, consumption and reading
' boxes, a frame of seven date pickers and three flex grids, one of which is GradeItensTarifab. On
' load it reads the billing month and company code from configuration into the fields
' istrMesAnoFat and istrSigla. The public-lighting and invoice-component calculations read those
' fields, so they rely on the load having run first. The date pickers are seeded from the billing
' month.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports dalmera.BLL
Partial Friend Class frmFaturaAvulsa
    Inherits System.Windows.Forms.Form

#Region "Código gerado pelo Windows Form Designer"
    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaturaAvulsa))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.Lixo = New System.Windows.Forms.ListBox()
        Me.txtMesano = New System.Windows.Forms.TextBox()
        Me.txtLeitAtu = New System.Windows.Forms.TextBox()
        Me.txtLeitAnt = New System.Windows.Forms.TextBox()
        Me.cmdProcessar = New System.Windows.Forms.Button()
        Me.txtConsumo = New System.Windows.Forms.TextBox()
        Me.FrameDatas = New System.Windows.Forms.GroupBox()
        Me.DTPProxLeit = New System.Windows.Forms.DateTimePicker()
        Me.DTPVectoPP = New System.Windows.Forms.DateTimePicker()
        Me.DTPVencto = New System.Windows.Forms.DateTimePicker()
        Me.DTPApresenta = New System.Windows.Forms.DateTimePicker()
        Me.DTPFaturamento = New System.Windows.Forms.DateTimePicker()
        Me.DTPLeitAnt = New System.Windows.Forms.DateTimePicker()
        Me.DTPLeitAtu = New System.Windows.Forms.DateTimePicker()
        Me.lblLeitAtu = New System.Windows.Forms.Label()
        Me.lblFaturamento = New System.Windows.Forms.Label()
        Me.lblVencimento = New System.Windows.Forms.Label()
        Me.lblApresentacao = New System.Windows.Forms.Label()
        Me.lblProxLeit = New System.Windows.Forms.Label()
        Me.lblVenctPP = New System.Windows.Forms.Label()
        Me.lblLeitAnt = New System.Windows.Forms.Label()
        Me.GradeTarifa = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.GradeItensTarifab = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.grid = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMesano = New System.Windows.Forms.Label()
        Me.lbleitAnterior = New System.Windows.Forms.Label()
        Me.lblLeitAtual = New System.Windows.Forms.Label()
        Me.lblConsumo = New System.Windows.Forms.Label()
        Me.FrameDatas.SuspendLayout()
        CType(Me.GradeTarifa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GradeItensTarifab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(312, 288)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(89, 25)
        Me.cmdFechar.TabIndex = 34
        Me.cmdFechar.Text = "Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(40, 32)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(33, 20)
        Me.txtZona.TabIndex = 1
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(72, 32)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(25, 20)
        Me.txtLivro.TabIndex = 2
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(96, 32)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(49, 20)
        Me.txtConta.TabIndex = 3
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lixo
        '
        Me.Lixo.BackColor = System.Drawing.SystemColors.Window
        Me.Lixo.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lixo.Enabled = False
        Me.Lixo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Lixo.Items.AddRange(New Object() {"Lixo"})
        Me.Lixo.Location = New System.Drawing.Point(432, 322)
        Me.Lixo.Name = "Lixo"
        Me.Lixo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lixo.Size = New System.Drawing.Size(273, 134)
        Me.Lixo.TabIndex = 27
        Me.Lixo.TabStop = False
        '
        'txtMesano
        '
        Me.txtMesano.AcceptsReturn = True
        Me.txtMesano.BackColor = System.Drawing.SystemColors.Window
        Me.txtMesano.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMesano.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMesano.Location = New System.Drawing.Point(104, 184)
        Me.txtMesano.MaxLength = 0
        Me.txtMesano.Name = "txtMesano"
        Me.txtMesano.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMesano.Size = New System.Drawing.Size(81, 20)
        Me.txtMesano.TabIndex = 7
        '
        'txtLeitAtu
        '
        Me.txtLeitAtu.AcceptsReturn = True
        Me.txtLeitAtu.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeitAtu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeitAtu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeitAtu.Location = New System.Drawing.Point(104, 152)
        Me.txtLeitAtu.MaxLength = 0
        Me.txtLeitAtu.Name = "txtLeitAtu"
        Me.txtLeitAtu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeitAtu.Size = New System.Drawing.Size(81, 20)
        Me.txtLeitAtu.TabIndex = 6
        '
        'txtLeitAnt
        '
        Me.txtLeitAnt.AcceptsReturn = True
        Me.txtLeitAnt.BackColor = System.Drawing.SystemColors.Window
        Me.txtLeitAnt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLeitAnt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLeitAnt.Location = New System.Drawing.Point(104, 120)
        Me.txtLeitAnt.MaxLength = 0
        Me.txtLeitAnt.Name = "txtLeitAnt"
        Me.txtLeitAnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLeitAnt.Size = New System.Drawing.Size(81, 20)
        Me.txtLeitAnt.TabIndex = 5
        '
        'cmdProcessar
        '
        Me.cmdProcessar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProcessar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProcessar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProcessar.Location = New System.Drawing.Point(216, 288)
        Me.cmdProcessar.Name = "cmdProcessar"
        Me.cmdProcessar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProcessar.Size = New System.Drawing.Size(89, 25)
        Me.cmdProcessar.TabIndex = 22
        Me.cmdProcessar.Text = "&Processar"
        Me.cmdProcessar.UseVisualStyleBackColor = False
        '
        'txtConsumo
        '
        Me.txtConsumo.AcceptsReturn = True
        Me.txtConsumo.BackColor = System.Drawing.SystemColors.Window
        Me.txtConsumo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConsumo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConsumo.Location = New System.Drawing.Point(104, 88)
        Me.txtConsumo.MaxLength = 0
        Me.txtConsumo.Name = "txtConsumo"
        Me.txtConsumo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConsumo.Size = New System.Drawing.Size(81, 20)
        Me.txtConsumo.TabIndex = 4
        '
        'FrameDatas
        '
        Me.FrameDatas.BackColor = System.Drawing.SystemColors.Control
        Me.FrameDatas.Controls.Add(Me.DTPProxLeit)
        Me.FrameDatas.Controls.Add(Me.DTPVectoPP)
        Me.FrameDatas.Controls.Add(Me.DTPVencto)
        Me.FrameDatas.Controls.Add(Me.DTPApresenta)
        Me.FrameDatas.Controls.Add(Me.DTPFaturamento)
        Me.FrameDatas.Controls.Add(Me.DTPLeitAnt)
        Me.FrameDatas.Controls.Add(Me.DTPLeitAtu)
        Me.FrameDatas.Controls.Add(Me.lblLeitAtu)
        Me.FrameDatas.Controls.Add(Me.lblFaturamento)
        Me.FrameDatas.Controls.Add(Me.lblVencimento)
        Me.FrameDatas.Controls.Add(Me.lblApresentacao)
        Me.FrameDatas.Controls.Add(Me.lblProxLeit)
        Me.FrameDatas.Controls.Add(Me.lblVenctPP)
        Me.FrameDatas.Controls.Add(Me.lblLeitAnt)
        Me.FrameDatas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameDatas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameDatas.Location = New System.Drawing.Point(208, 8)
        Me.FrameDatas.Name = "FrameDatas"
        Me.FrameDatas.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameDatas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameDatas.Size = New System.Drawing.Size(204, 249)
        Me.FrameDatas.TabIndex = 0
        Me.FrameDatas.TabStop = False
        Me.FrameDatas.Text = "Datas"
        '
        'DTPProxLeit
        '
        Me.DTPProxLeit.CustomFormat = "dd/MM/yyyy"
        Me.DTPProxLeit.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPProxLeit.Location = New System.Drawing.Point(109, 184)
        Me.DTPProxLeit.Name = "DTPProxLeit"
        Me.DTPProxLeit.Size = New System.Drawing.Size(89, 21)
        Me.DTPProxLeit.TabIndex = 13
        '
        'DTPVectoPP
        '
        Me.DTPVectoPP.CustomFormat = "dd/MM/yyyy"
        Me.DTPVectoPP.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPVectoPP.Location = New System.Drawing.Point(109, 152)
        Me.DTPVectoPP.Name = "DTPVectoPP"
        Me.DTPVectoPP.Size = New System.Drawing.Size(89, 21)
        Me.DTPVectoPP.TabIndex = 12
        '
        'DTPVencto
        '
        Me.DTPVencto.CustomFormat = "dd/MM/yyyy"
        Me.DTPVencto.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPVencto.Location = New System.Drawing.Point(109, 120)
        Me.DTPVencto.Name = "DTPVencto"
        Me.DTPVencto.Size = New System.Drawing.Size(89, 21)
        Me.DTPVencto.TabIndex = 11
        '
        'DTPApresenta
        '
        Me.DTPApresenta.CustomFormat = "dd/MM/yyyy"
        Me.DTPApresenta.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPApresenta.Location = New System.Drawing.Point(109, 88)
        Me.DTPApresenta.Name = "DTPApresenta"
        Me.DTPApresenta.Size = New System.Drawing.Size(89, 21)
        Me.DTPApresenta.TabIndex = 10
        '
        'DTPFaturamento
        '
        Me.DTPFaturamento.CustomFormat = "dd/MM/yyyy"
        Me.DTPFaturamento.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPFaturamento.Location = New System.Drawing.Point(109, 56)
        Me.DTPFaturamento.Name = "DTPFaturamento"
        Me.DTPFaturamento.Size = New System.Drawing.Size(89, 21)
        Me.DTPFaturamento.TabIndex = 9
        '
        'DTPLeitAnt
        '
        Me.DTPLeitAnt.CustomFormat = "dd/MM/yyyy"
        Me.DTPLeitAnt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPLeitAnt.Location = New System.Drawing.Point(109, 24)
        Me.DTPLeitAnt.Name = "DTPLeitAnt"
        Me.DTPLeitAnt.Size = New System.Drawing.Size(89, 21)
        Me.DTPLeitAnt.TabIndex = 8
        '
        'DTPLeitAtu
        '
        Me.DTPLeitAtu.CustomFormat = "dd/MM/yyyy"
        Me.DTPLeitAtu.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTPLeitAtu.Location = New System.Drawing.Point(109, 216)
        Me.DTPLeitAtu.Name = "DTPLeitAtu"
        Me.DTPLeitAtu.Size = New System.Drawing.Size(89, 21)
        Me.DTPLeitAtu.TabIndex = 14
        '
        'lblLeitAtu
        '
        Me.lblLeitAtu.AutoSize = True
        Me.lblLeitAtu.BackColor = System.Drawing.SystemColors.Control
        Me.lblLeitAtu.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLeitAtu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLeitAtu.Location = New System.Drawing.Point(8, 219)
        Me.lblLeitAtu.Name = "lblLeitAtu"
        Me.lblLeitAtu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLeitAtu.Size = New System.Drawing.Size(83, 13)
        Me.lblLeitAtu.TabIndex = 31
        Me.lblLeitAtu.Text = "Leitura Atual:"
        '
        'lblFaturamento
        '
        Me.lblFaturamento.AutoSize = True
        Me.lblFaturamento.BackColor = System.Drawing.SystemColors.Control
        Me.lblFaturamento.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFaturamento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFaturamento.Location = New System.Drawing.Point(8, 59)
        Me.lblFaturamento.Name = "lblFaturamento"
        Me.lblFaturamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFaturamento.Size = New System.Drawing.Size(84, 13)
        Me.lblFaturamento.TabIndex = 20
        Me.lblFaturamento.Text = "Faturamento:"
        '
        'lblVencimento
        '
        Me.lblVencimento.AutoSize = True
        Me.lblVencimento.BackColor = System.Drawing.SystemColors.Control
        Me.lblVencimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVencimento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVencimento.Location = New System.Drawing.Point(8, 123)
        Me.lblVencimento.Name = "lblVencimento"
        Me.lblVencimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVencimento.Size = New System.Drawing.Size(77, 13)
        Me.lblVencimento.TabIndex = 19
        Me.lblVencimento.Text = "Vencimento:"
        '
        'lblApresentacao
        '
        Me.lblApresentacao.AutoSize = True
        Me.lblApresentacao.BackColor = System.Drawing.SystemColors.Control
        Me.lblApresentacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblApresentacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblApresentacao.Location = New System.Drawing.Point(8, 91)
        Me.lblApresentacao.Name = "lblApresentacao"
        Me.lblApresentacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblApresentacao.Size = New System.Drawing.Size(89, 13)
        Me.lblApresentacao.TabIndex = 18
        Me.lblApresentacao.Text = "Apresentação:"
        '
        'lblProxLeit
        '
        Me.lblProxLeit.AutoSize = True
        Me.lblProxLeit.BackColor = System.Drawing.SystemColors.Control
        Me.lblProxLeit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProxLeit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProxLeit.Location = New System.Drawing.Point(8, 187)
        Me.lblProxLeit.Name = "lblProxLeit"
        Me.lblProxLeit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProxLeit.Size = New System.Drawing.Size(100, 13)
        Me.lblProxLeit.TabIndex = 17
        Me.lblProxLeit.Text = "Próxima Leitura:"
        '
        'lblVenctPP
        '
        Me.lblVenctPP.AutoSize = True
        Me.lblVenctPP.BackColor = System.Drawing.SystemColors.Control
        Me.lblVenctPP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVenctPP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVenctPP.Location = New System.Drawing.Point(8, 155)
        Me.lblVenctPP.Name = "lblVenctPP"
        Me.lblVenctPP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVenctPP.Size = New System.Drawing.Size(98, 13)
        Me.lblVenctPP.TabIndex = 16
        Me.lblVenctPP.Text = "Vecto P. Público:"
        '
        'lblLeitAnt
        '
        Me.lblLeitAnt.AutoSize = True
        Me.lblLeitAnt.BackColor = System.Drawing.SystemColors.Control
        Me.lblLeitAnt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLeitAnt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLeitAnt.Location = New System.Drawing.Point(8, 27)
        Me.lblLeitAnt.Name = "lblLeitAnt"
        Me.lblLeitAnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLeitAnt.Size = New System.Drawing.Size(100, 13)
        Me.lblLeitAnt.TabIndex = 15
        Me.lblLeitAnt.Text = "Leitura Anterior:"
        '
        'GradeTarifa
        '
        Me.GradeTarifa.Location = New System.Drawing.Point(432, 8)
        Me.GradeTarifa.Name = "GradeTarifa"
        Me.GradeTarifa.OcxState = CType(resources.GetObject("GradeTarifa.OcxState"), System.Windows.Forms.AxHost.State)
        Me.GradeTarifa.Size = New System.Drawing.Size(273, 153)
        Me.GradeTarifa.TabIndex = 26
        '
        'GradeItensTarifab
        '
        Me.GradeItensTarifab.Location = New System.Drawing.Point(432, 164)
        Me.GradeItensTarifab.Name = "GradeItensTarifab"
        Me.GradeItensTarifab.OcxState = CType(resources.GetObject("GradeItensTarifab.OcxState"), System.Windows.Forms.AxHost.State)
        Me.GradeItensTarifab.Size = New System.Drawing.Size(273, 157)
        Me.GradeItensTarifab.TabIndex = 28
        '
        'grid
        '
        Me.grid.Location = New System.Drawing.Point(712, 8)
        Me.grid.Name = "grid"
        Me.grid.OcxState = CType(resources.GetObject("grid.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grid.Size = New System.Drawing.Size(153, 465)
        Me.grid.TabIndex = 29
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(16, 248)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(40, 13)
        Me.lblStatus.TabIndex = 33
        Me.lblStatus.Text = "Status:"
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblInfo.Location = New System.Drawing.Point(16, 265)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(396, 17)
        Me.lblInfo.TabIndex = 32
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(40, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(104, 13)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Zona, Livro e Conta:"
        '
        'lblMesano
        '
        Me.lblMesano.AutoSize = True
        Me.lblMesano.BackColor = System.Drawing.SystemColors.Control
        Me.lblMesano.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMesano.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMesano.Location = New System.Drawing.Point(16, 188)
        Me.lblMesano.Name = "lblMesano"
        Me.lblMesano.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMesano.Size = New System.Drawing.Size(54, 13)
        Me.lblMesano.TabIndex = 25
        Me.lblMesano.Text = "Mês/Ano:"
        '
        'lbleitAnterior
        '
        Me.lbleitAnterior.AutoSize = True
        Me.lbleitAnterior.BackColor = System.Drawing.SystemColors.Control
        Me.lbleitAnterior.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbleitAnterior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbleitAnterior.Location = New System.Drawing.Point(16, 124)
        Me.lbleitAnterior.Name = "lbleitAnterior"
        Me.lbleitAnterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbleitAnterior.Size = New System.Drawing.Size(81, 13)
        Me.lbleitAnterior.TabIndex = 24
        Me.lbleitAnterior.Text = "Leitura Anterior:"
        '
        'lblLeitAtual
        '
        Me.lblLeitAtual.AutoSize = True
        Me.lblLeitAtual.BackColor = System.Drawing.SystemColors.Control
        Me.lblLeitAtual.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLeitAtual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLeitAtual.Location = New System.Drawing.Point(16, 156)
        Me.lblLeitAtual.Name = "lblLeitAtual"
        Me.lblLeitAtual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLeitAtual.Size = New System.Drawing.Size(69, 13)
        Me.lblLeitAtual.TabIndex = 23
        Me.lblLeitAtual.Text = "Leitura Atual:"
        '
        'lblConsumo
        '
        Me.lblConsumo.AutoSize = True
        Me.lblConsumo.BackColor = System.Drawing.SystemColors.Control
        Me.lblConsumo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConsumo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblConsumo.Location = New System.Drawing.Point(16, 92)
        Me.lblConsumo.Name = "lblConsumo"
        Me.lblConsumo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConsumo.Size = New System.Drawing.Size(54, 13)
        Me.lblConsumo.TabIndex = 21
        Me.lblConsumo.Text = "Consumo:"
        '
        'frmFaturaAvulsa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(418, 319)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.txtZona)
        Me.Controls.Add(Me.txtLivro)
        Me.Controls.Add(Me.txtConta)
        Me.Controls.Add(Me.Lixo)
        Me.Controls.Add(Me.txtMesano)
        Me.Controls.Add(Me.txtLeitAtu)
        Me.Controls.Add(Me.txtLeitAnt)
        Me.Controls.Add(Me.cmdProcessar)
        Me.Controls.Add(Me.txtConsumo)
        Me.Controls.Add(Me.FrameDatas)
        Me.Controls.Add(Me.GradeTarifa)
        Me.Controls.Add(Me.GradeItensTarifab)
        Me.Controls.Add(Me.grid)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblMesano)
        Me.Controls.Add(Me.lbleitAnterior)
        Me.Controls.Add(Me.lblLeitAtual)
        Me.Controls.Add(Me.lblConsumo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(176, 172)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(434, 358)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(434, 358)
        Me.Name = "frmFaturaAvulsa"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gerar Fatura Avulsa"
        Me.FrameDatas.ResumeLayout(False)
        Me.FrameDatas.PerformLayout()
        CType(Me.GradeTarifa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GradeItensTarifab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

    Private Sub FrmFAturaAvulsa_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            ' Expected as "MM/yyyy". An empty or malformed value makes the date conversions below
            ' throw, so the remaining dates are skipped.
            istrMesAnoFat = CStr(GetConfig("mes.ano.faturamento", Nothing, Nothing, ""))

            ' Both reading dates start at today. DTPLeitAnt keeps today only if the billing month
            ' fails to parse before it is overwritten below.
            DTPLeitAnt.Value = Date.Now
            DTPLeitAtu.Value = Date.Now

            ' The string is parsed with the current culture, so this depends on a day-first date
            ' format.
            DTPFaturamento.Value = "01" & "/" & istrMesAnoFat

            ' A January billing month rolls the previous reading back to December of the prior
            ' year.
            If Strings.Left(istrMesAnoFat, 2) - 1 < 1 Then
                ' Example: "01/2024" gives 1 - 1 = 0, so the value becomes "01/12/2023".
                DTPLeitAnt.Value = "01/12/" & Strings.Right(istrMesAnoFat, 4) - 1
            Else
                DTPLeitAnt.Value = "01" & "/" & Strings.Left(istrMesAnoFat, 2) - 1 & "/" & Strings.Right(istrMesAnoFat, 4)
            End If

            ' A December billing month rolls the next reading forward to January of the following
            ' year.
            If Strings.Left(istrMesAnoFat, 2) + 1 > 12 Then
                DTPProxLeit.Value = "01/01/" & Strings.Right(istrMesAnoFat, 4) + 1
            Else
                ' Example: "03/2024" gives "01/4/2024". The month loses its leading zero, and
                ' parsing still follows the current culture.
                DTPProxLeit.Value = "01" & "/" & Strings.Left(istrMesAnoFat, 2) + 1 & "/" & Strings.Right(istrMesAnoFat, 4)
            End If

            DTPApresenta.Value = DTPFaturamento.Value
            DTPVencto.Value = DTPFaturamento.Value
            ' The public-authority due date is five months after the billing date.
            DTPVectoPP.Value = DTPFaturamento.Value.AddMonths(5)

            ' This runs only after every date assignment succeeds, so a bad billing month leaves
            ' istrSigla unassigned by this handler.
            istrSigla = GetConfig("empresa.sigla", Nothing, Nothing, "")
        Catch ex As Exception

            ' Only a generic message is shown; the exception text is discarded.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try
            With txtConta
                ' Selects the whole account number so that typing replaces it.
                .SelectionStart = 0 : .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

End Class
