<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmConfirmaCorteEspecial
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdBuscar As System.Windows.Forms.Button
    Public WithEvents optGrupoA As System.Windows.Forms.RadioButton
    Public WithEvents optGrupoB As System.Windows.Forms.RadioButton
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    Public WithEvents cmdProc As System.Windows.Forms.Button
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents fmeFiltros As System.Windows.Forms.GroupBox
    Public WithEvents lblCidade As System.Windows.Forms.Label
    Public WithEvents lblBairro As System.Windows.Forms.Label
    Public WithEvents lblEndereco As System.Windows.Forms.Label
    Public WithEvents lblNomeUC As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public WithEvents _lblAux_5 As System.Windows.Forms.Label
    Public WithEvents _lblAux_6 As System.Windows.Forms.Label
    Public WithEvents lblNumero As System.Windows.Forms.Label
    Public WithEvents lblComplement As System.Windows.Forms.Label
    Public WithEvents lblLote As System.Windows.Forms.Label
    Public WithEvents lblCpf As System.Windows.Forms.Label
    Public WithEvents lblCnj As System.Windows.Forms.Label
    Public WithEvents lblRg As System.Windows.Forms.Label
    Public WithEvents lblIe As System.Windows.Forms.Label
    Public WithEvents _lblAux_8 As System.Windows.Forms.Label
    Public WithEvents _lblAux_10 As System.Windows.Forms.Label
    Public WithEvents _lblAux_12 As System.Windows.Forms.Label
    Public WithEvents _lblAux_13 As System.Windows.Forms.Label
    Public WithEvents _lblAux_14 As System.Windows.Forms.Label
    Public WithEvents _lblAux_7 As System.Windows.Forms.Label
    Public WithEvents lblUf As System.Windows.Forms.Label
    Public WithEvents lblDistrito As System.Windows.Forms.Label
    Public WithEvents lblCep As System.Windows.Forms.Label
    Public WithEvents lblQuadra As System.Windows.Forms.Label
    Public WithEvents _lblAux_9 As System.Windows.Forms.Label
    Public WithEvents _lblAux_11 As System.Windows.Forms.Label
    Public WithEvents _lblAux_15 As System.Windows.Forms.Label
    Public WithEvents _lblAux_16 As System.Windows.Forms.Label
    Public WithEvents lblSituacao As System.Windows.Forms.Label
    Public WithEvents fmeDados As System.Windows.Forms.GroupBox
    Public WithEvents msfgDados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents fmeFaturas As System.Windows.Forms.GroupBox
    Public WithEvents cmdSalvar As System.Windows.Forms.Button
    Public WithEvents cmdVoltar As System.Windows.Forms.Button
    Public WithEvents dtpCorte As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_17 As System.Windows.Forms.Label
    Public WithEvents _lblAux_24 As System.Windows.Forms.Label
    Public WithEvents lblNumNf As System.Windows.Forms.Label
    Public WithEvents lblMesAno As System.Windows.Forms.Label
    Public WithEvents _lblAux_20 As System.Windows.Forms.Label
    Public WithEvents _lblAux_21 As System.Windows.Forms.Label
    Public WithEvents lblDtPagto As System.Windows.Forms.Label
    Public WithEvents fmeRegistra As System.Windows.Forms.GroupBox
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfirmaCorteEspecial))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fmeFiltros = New System.Windows.Forms.GroupBox()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdBuscar = New System.Windows.Forms.Button()
        Me.optGrupoA = New System.Windows.Forms.RadioButton()
        Me.optGrupoB = New System.Windows.Forms.RadioButton()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.cmdProc = New System.Windows.Forms.Button()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me.fmeDados = New System.Windows.Forms.GroupBox()
        Me.lblCidade = New System.Windows.Forms.Label()
        Me.lblBairro = New System.Windows.Forms.Label()
        Me.lblEndereco = New System.Windows.Forms.Label()
        Me.lblNomeUC = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me._lblAux_6 = New System.Windows.Forms.Label()
        Me.lblNumero = New System.Windows.Forms.Label()
        Me.lblComplement = New System.Windows.Forms.Label()
        Me.lblLote = New System.Windows.Forms.Label()
        Me.lblCpf = New System.Windows.Forms.Label()
        Me.lblCnj = New System.Windows.Forms.Label()
        Me.lblRg = New System.Windows.Forms.Label()
        Me.lblIe = New System.Windows.Forms.Label()
        Me._lblAux_8 = New System.Windows.Forms.Label()
        Me._lblAux_10 = New System.Windows.Forms.Label()
        Me._lblAux_12 = New System.Windows.Forms.Label()
        Me._lblAux_13 = New System.Windows.Forms.Label()
        Me._lblAux_14 = New System.Windows.Forms.Label()
        Me._lblAux_7 = New System.Windows.Forms.Label()
        Me.lblUf = New System.Windows.Forms.Label()
        Me.lblDistrito = New System.Windows.Forms.Label()
        Me.lblCep = New System.Windows.Forms.Label()
        Me.lblQuadra = New System.Windows.Forms.Label()
        Me._lblAux_9 = New System.Windows.Forms.Label()
        Me._lblAux_11 = New System.Windows.Forms.Label()
        Me._lblAux_15 = New System.Windows.Forms.Label()
        Me._lblAux_16 = New System.Windows.Forms.Label()
        Me.lblSituacao = New System.Windows.Forms.Label()
        Me.fmeFaturas = New System.Windows.Forms.GroupBox()
        Me.msfgDados = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.fmeRegistra = New System.Windows.Forms.GroupBox()
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.dtpCorte = New System.Windows.Forms.DateTimePicker()
        Me._lblAux_17 = New System.Windows.Forms.Label()
        Me._lblAux_24 = New System.Windows.Forms.Label()
        Me.lblNumNf = New System.Windows.Forms.Label()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me._lblAux_20 = New System.Windows.Forms.Label()
        Me._lblAux_21 = New System.Windows.Forms.Label()
        Me.lblDtPagto = New System.Windows.Forms.Label()
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.fmeFiltros.SuspendLayout()
        Me.fmeDados.SuspendLayout()
        Me.fmeFaturas.SuspendLayout()
        CType(Me.msfgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmeRegistra.SuspendLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fmeFiltros
        '
        Me.fmeFiltros.BackColor = System.Drawing.SystemColors.Control
        Me.fmeFiltros.Controls.Add(Me.cmdFechar)
        Me.fmeFiltros.Controls.Add(Me.cmdBuscar)
        Me.fmeFiltros.Controls.Add(Me.optGrupoA)
        Me.fmeFiltros.Controls.Add(Me.optGrupoB)
        Me.fmeFiltros.Controls.Add(Me.txtZona)
        Me.fmeFiltros.Controls.Add(Me.txtLivro)
        Me.fmeFiltros.Controls.Add(Me.txtConta)
        Me.fmeFiltros.Controls.Add(Me.cmdProc)
        Me.fmeFiltros.Controls.Add(Me._lblAux_0)
        Me.fmeFiltros.Controls.Add(Me._lblAux_1)
        Me.fmeFiltros.Controls.Add(Me._lblAux_2)
        Me.fmeFiltros.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeFiltros.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeFiltros.Location = New System.Drawing.Point(3, -1)
        Me.fmeFiltros.Name = "fmeFiltros"
        Me.fmeFiltros.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeFiltros.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeFiltros.Size = New System.Drawing.Size(618, 71)
        Me.fmeFiltros.TabIndex = 0
        Me.fmeFiltros.TabStop = False
        Me.fmeFiltros.Text = "Filtros"
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.Location = New System.Drawing.Point(541, 10)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.TabIndex = 11
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdBuscar
        '
        Me.cmdBuscar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBuscar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscar.Image = CType(resources.GetObject("cmdBuscar.Image"), System.Drawing.Image)
        Me.cmdBuscar.Location = New System.Drawing.Point(468, 10)
        Me.cmdBuscar.Name = "cmdBuscar"
        Me.cmdBuscar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBuscar.Size = New System.Drawing.Size(73, 57)
        Me.cmdBuscar.TabIndex = 10
        Me.cmdBuscar.Text = "&Buscar"
        Me.cmdBuscar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBuscar.UseVisualStyleBackColor = False
        '
        'optGrupoA
        '
        Me.optGrupoA.BackColor = System.Drawing.SystemColors.Control
        Me.optGrupoA.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGrupoA.Location = New System.Drawing.Point(9, 32)
        Me.optGrupoA.Name = "optGrupoA"
        Me.optGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGrupoA.Size = New System.Drawing.Size(74, 16)
        Me.optGrupoA.TabIndex = 1
        Me.optGrupoA.Text = "Grupo A"
        Me.optGrupoA.UseVisualStyleBackColor = False
        '
        'optGrupoB
        '
        Me.optGrupoB.BackColor = System.Drawing.SystemColors.Control
        Me.optGrupoB.Checked = True
        Me.optGrupoB.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGrupoB.Location = New System.Drawing.Point(85, 32)
        Me.optGrupoB.Name = "optGrupoB"
        Me.optGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGrupoB.Size = New System.Drawing.Size(71, 17)
        Me.optGrupoB.TabIndex = 2
        Me.optGrupoB.TabStop = True
        Me.optGrupoB.Text = "Grupo B"
        Me.optGrupoB.UseVisualStyleBackColor = False
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(200, 28)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(33, 21)
        Me.txtZona.TabIndex = 4
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(275, 28)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(25, 21)
        Me.txtLivro.TabIndex = 6
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(354, 28)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(49, 21)
        Me.txtConta.TabIndex = 8
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdProc
        '
        Me.cmdProc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProc.Location = New System.Drawing.Point(409, 28)
        Me.cmdProc.Name = "cmdProc"
        Me.cmdProc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProc.Size = New System.Drawing.Size(24, 21)
        Me.cmdProc.TabIndex = 9
        Me.cmdProc.TabStop = False
        Me.cmdProc.Text = "..."
        Me.cmdProc.UseVisualStyleBackColor = False
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(156, 32)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(38, 13)
        Me._lblAux_0.TabIndex = 3
        Me._lblAux_0.Text = "Zona:"
        Me._lblAux_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(231, 32)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(38, 13)
        Me._lblAux_1.TabIndex = 5
        Me._lblAux_1.Text = "Livro:"
        Me._lblAux_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(305, 32)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(43, 13)
        Me._lblAux_2.TabIndex = 7
        Me._lblAux_2.Text = "Conta:"
        Me._lblAux_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fmeDados
        '
        Me.fmeDados.BackColor = System.Drawing.SystemColors.Control
        Me.fmeDados.Controls.Add(Me.lblCidade)
        Me.fmeDados.Controls.Add(Me.lblBairro)
        Me.fmeDados.Controls.Add(Me.lblEndereco)
        Me.fmeDados.Controls.Add(Me.lblNomeUC)
        Me.fmeDados.Controls.Add(Me._lblAux_3)
        Me.fmeDados.Controls.Add(Me._lblAux_4)
        Me.fmeDados.Controls.Add(Me._lblAux_5)
        Me.fmeDados.Controls.Add(Me._lblAux_6)
        Me.fmeDados.Controls.Add(Me.lblNumero)
        Me.fmeDados.Controls.Add(Me.lblComplement)
        Me.fmeDados.Controls.Add(Me.lblLote)
        Me.fmeDados.Controls.Add(Me.lblCpf)
        Me.fmeDados.Controls.Add(Me.lblCnj)
        Me.fmeDados.Controls.Add(Me.lblRg)
        Me.fmeDados.Controls.Add(Me.lblIe)
        Me.fmeDados.Controls.Add(Me._lblAux_8)
        Me.fmeDados.Controls.Add(Me._lblAux_10)
        Me.fmeDados.Controls.Add(Me._lblAux_12)
        Me.fmeDados.Controls.Add(Me._lblAux_13)
        Me.fmeDados.Controls.Add(Me._lblAux_14)
        Me.fmeDados.Controls.Add(Me._lblAux_7)
        Me.fmeDados.Controls.Add(Me.lblUf)
        Me.fmeDados.Controls.Add(Me.lblDistrito)
        Me.fmeDados.Controls.Add(Me.lblCep)
        Me.fmeDados.Controls.Add(Me.lblQuadra)
        Me.fmeDados.Controls.Add(Me._lblAux_9)
        Me.fmeDados.Controls.Add(Me._lblAux_11)
        Me.fmeDados.Controls.Add(Me._lblAux_15)
        Me.fmeDados.Controls.Add(Me._lblAux_16)
        Me.fmeDados.Controls.Add(Me.lblSituacao)
        Me.fmeDados.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeDados.Location = New System.Drawing.Point(3, 72)
        Me.fmeDados.Name = "fmeDados"
        Me.fmeDados.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeDados.Size = New System.Drawing.Size(618, 163)
        Me.fmeDados.TabIndex = 12
        Me.fmeDados.TabStop = False
        Me.fmeDados.Text = "Dados Unidade Consumidora"
        '
        'lblCidade
        '
        Me.lblCidade.BackColor = System.Drawing.Color.Transparent
        Me.lblCidade.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCidade.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCidade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCidade.Location = New System.Drawing.Point(309, 87)
        Me.lblCidade.Name = "lblCidade"
        Me.lblCidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCidade.Size = New System.Drawing.Size(195, 21)
        Me.lblCidade.TabIndex = 24
        '
        'lblBairro
        '
        Me.lblBairro.BackColor = System.Drawing.Color.Transparent
        Me.lblBairro.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBairro.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBairro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBairro.Location = New System.Drawing.Point(58, 87)
        Me.lblBairro.Name = "lblBairro"
        Me.lblBairro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBairro.Size = New System.Drawing.Size(195, 21)
        Me.lblBairro.TabIndex = 22
        '
        'lblEndereco
        '
        Me.lblEndereco.BackColor = System.Drawing.Color.Transparent
        Me.lblEndereco.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEndereco.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEndereco.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndereco.Location = New System.Drawing.Point(58, 39)
        Me.lblEndereco.Name = "lblEndereco"
        Me.lblEndereco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEndereco.Size = New System.Drawing.Size(419, 21)
        Me.lblEndereco.TabIndex = 16
        '
        'lblNomeUC
        '
        Me.lblNomeUC.BackColor = System.Drawing.Color.Transparent
        Me.lblNomeUC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomeUC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNomeUC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNomeUC.Location = New System.Drawing.Point(58, 15)
        Me.lblNomeUC.Name = "lblNomeUC"
        Me.lblNomeUC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNomeUC.Size = New System.Drawing.Size(554, 21)
        Me.lblNomeUC.TabIndex = 14
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(7, 19)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(42, 13)
        Me._lblAux_3.TabIndex = 13
        Me._lblAux_3.Text = "Nome:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(7, 43)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(62, 13)
        Me._lblAux_4.TabIndex = 15
        Me._lblAux_4.Text = "Endereço:"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(7, 91)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(44, 13)
        Me._lblAux_5.TabIndex = 21
        Me._lblAux_5.Text = "Bairro:"
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(257, 91)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(63, 13)
        Me._lblAux_6.TabIndex = 23
        Me._lblAux_6.Text = "Municipio:"
        '
        'lblNumero
        '
        Me.lblNumero.BackColor = System.Drawing.Color.Transparent
        Me.lblNumero.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNumero.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumero.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumero.Location = New System.Drawing.Point(555, 39)
        Me.lblNumero.Name = "lblNumero"
        Me.lblNumero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumero.Size = New System.Drawing.Size(57, 21)
        Me.lblNumero.TabIndex = 18
        Me.lblNumero.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblComplement
        '
        Me.lblComplement.BackColor = System.Drawing.Color.Transparent
        Me.lblComplement.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblComplement.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComplement.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblComplement.Location = New System.Drawing.Point(58, 63)
        Me.lblComplement.Name = "lblComplement"
        Me.lblComplement.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComplement.Size = New System.Drawing.Size(554, 21)
        Me.lblComplement.TabIndex = 20
        '
        'lblLote
        '
        Me.lblLote.BackColor = System.Drawing.Color.Transparent
        Me.lblLote.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLote.Location = New System.Drawing.Point(555, 87)
        Me.lblLote.Name = "lblLote"
        Me.lblLote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLote.Size = New System.Drawing.Size(57, 21)
        Me.lblLote.TabIndex = 26
        Me.lblLote.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCpf
        '
        Me.lblCpf.BackColor = System.Drawing.Color.Transparent
        Me.lblCpf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCpf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCpf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCpf.Location = New System.Drawing.Point(58, 136)
        Me.lblCpf.Name = "lblCpf"
        Me.lblCpf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCpf.Size = New System.Drawing.Size(195, 21)
        Me.lblCpf.TabIndex = 36
        Me.lblCpf.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCnj
        '
        Me.lblCnj.BackColor = System.Drawing.Color.Transparent
        Me.lblCnj.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCnj.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCnj.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCnj.Location = New System.Drawing.Point(58, 136)
        Me.lblCnj.Name = "lblCnj"
        Me.lblCnj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCnj.Size = New System.Drawing.Size(195, 21)
        Me.lblCnj.TabIndex = 37
        Me.lblCnj.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRg
        '
        Me.lblRg.BackColor = System.Drawing.Color.Transparent
        Me.lblRg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRg.Location = New System.Drawing.Point(309, 136)
        Me.lblRg.Name = "lblRg"
        Me.lblRg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRg.Size = New System.Drawing.Size(138, 21)
        Me.lblRg.TabIndex = 39
        Me.lblRg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblIe
        '
        Me.lblIe.BackColor = System.Drawing.Color.Transparent
        Me.lblIe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIe.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIe.Location = New System.Drawing.Point(309, 136)
        Me.lblIe.Name = "lblIe"
        Me.lblIe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIe.Size = New System.Drawing.Size(138, 21)
        Me.lblIe.TabIndex = 40
        Me.lblIe.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_8
        '
        Me._lblAux_8.AutoSize = True
        Me._lblAux_8.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(7, 67)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(66, 13)
        Me._lblAux_8.TabIndex = 19
        Me._lblAux_8.Text = "Complem.:"
        '
        '_lblAux_10
        '
        Me._lblAux_10.AutoSize = True
        Me._lblAux_10.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
        Me._lblAux_10.Location = New System.Drawing.Point(7, 140)
        Me._lblAux_10.Name = "_lblAux_10"
        Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_10.Size = New System.Drawing.Size(59, 13)
        Me._lblAux_10.TabIndex = 35
        Me._lblAux_10.Text = "Cpf/Cnpj:"
        '
        '_lblAux_12
        '
        Me._lblAux_12.AutoSize = True
        Me._lblAux_12.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
        Me._lblAux_12.Location = New System.Drawing.Point(257, 140)
        Me._lblAux_12.Name = "_lblAux_12"
        Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_12.Size = New System.Drawing.Size(43, 13)
        Me._lblAux_12.TabIndex = 38
        Me._lblAux_12.Text = "Rg/Ie:"
        '
        '_lblAux_13
        '
        Me._lblAux_13.AutoSize = True
        Me._lblAux_13.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
        Me._lblAux_13.Location = New System.Drawing.Point(513, 43)
        Me._lblAux_13.Name = "_lblAux_13"
        Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_13.Size = New System.Drawing.Size(54, 13)
        Me._lblAux_13.TabIndex = 17
        Me._lblAux_13.Text = "Número:"
        '
        '_lblAux_14
        '
        Me._lblAux_14.AutoSize = True
        Me._lblAux_14.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
        Me._lblAux_14.Location = New System.Drawing.Point(509, 91)
        Me._lblAux_14.Name = "_lblAux_14"
        Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_14.Size = New System.Drawing.Size(35, 13)
        Me._lblAux_14.TabIndex = 25
        Me._lblAux_14.Text = "Lote:"
        '
        '_lblAux_7
        '
        Me._lblAux_7.AutoSize = True
        Me._lblAux_7.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
        Me._lblAux_7.Location = New System.Drawing.Point(197, 116)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(24, 13)
        Me._lblAux_7.TabIndex = 29
        Me._lblAux_7.Text = "UF:"
        '
        'lblUf
        '
        Me.lblUf.BackColor = System.Drawing.Color.Transparent
        Me.lblUf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUf.Location = New System.Drawing.Point(220, 112)
        Me.lblUf.Name = "lblUf"
        Me.lblUf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUf.Size = New System.Drawing.Size(33, 21)
        Me.lblUf.TabIndex = 30
        Me.lblUf.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDistrito
        '
        Me.lblDistrito.BackColor = System.Drawing.Color.Transparent
        Me.lblDistrito.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDistrito.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDistrito.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDistrito.Location = New System.Drawing.Point(309, 112)
        Me.lblDistrito.Name = "lblDistrito"
        Me.lblDistrito.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDistrito.Size = New System.Drawing.Size(195, 21)
        Me.lblDistrito.TabIndex = 32
        '
        'lblCep
        '
        Me.lblCep.BackColor = System.Drawing.Color.Transparent
        Me.lblCep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCep.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCep.Location = New System.Drawing.Point(58, 112)
        Me.lblCep.Name = "lblCep"
        Me.lblCep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCep.Size = New System.Drawing.Size(81, 21)
        Me.lblCep.TabIndex = 28
        Me.lblCep.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblQuadra
        '
        Me.lblQuadra.BackColor = System.Drawing.Color.Transparent
        Me.lblQuadra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQuadra.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQuadra.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQuadra.Location = New System.Drawing.Point(555, 112)
        Me.lblQuadra.Name = "lblQuadra"
        Me.lblQuadra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQuadra.Size = New System.Drawing.Size(57, 21)
        Me.lblQuadra.TabIndex = 34
        Me.lblQuadra.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_9
        '
        Me._lblAux_9.AutoSize = True
        Me._lblAux_9.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
        Me._lblAux_9.Location = New System.Drawing.Point(7, 116)
        Me._lblAux_9.Name = "_lblAux_9"
        Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_9.Size = New System.Drawing.Size(31, 13)
        Me._lblAux_9.TabIndex = 27
        Me._lblAux_9.Text = "Cep:"
        '
        '_lblAux_11
        '
        Me._lblAux_11.AutoSize = True
        Me._lblAux_11.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
        Me._lblAux_11.Location = New System.Drawing.Point(257, 116)
        Me._lblAux_11.Name = "_lblAux_11"
        Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_11.Size = New System.Drawing.Size(52, 13)
        Me._lblAux_11.TabIndex = 31
        Me._lblAux_11.Text = "Distrito:"
        '
        '_lblAux_15
        '
        Me._lblAux_15.AutoSize = True
        Me._lblAux_15.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
        Me._lblAux_15.Location = New System.Drawing.Point(509, 116)
        Me._lblAux_15.Name = "_lblAux_15"
        Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_15.Size = New System.Drawing.Size(51, 13)
        Me._lblAux_15.TabIndex = 33
        Me._lblAux_15.Text = "Quadra:"
        '
        '_lblAux_16
        '
        Me._lblAux_16.AutoSize = True
        Me._lblAux_16.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
        Me._lblAux_16.Location = New System.Drawing.Point(509, 140)
        Me._lblAux_16.Name = "_lblAux_16"
        Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_16.Size = New System.Drawing.Size(59, 13)
        Me._lblAux_16.TabIndex = 41
        Me._lblAux_16.Text = "Situação:"
        '
        'lblSituacao
        '
        Me.lblSituacao.BackColor = System.Drawing.Color.Transparent
        Me.lblSituacao.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSituacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSituacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSituacao.Location = New System.Drawing.Point(555, 136)
        Me.lblSituacao.Name = "lblSituacao"
        Me.lblSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSituacao.Size = New System.Drawing.Size(57, 21)
        Me.lblSituacao.TabIndex = 42
        Me.lblSituacao.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fmeFaturas
        '
        Me.fmeFaturas.BackColor = System.Drawing.SystemColors.Control
        Me.fmeFaturas.Controls.Add(Me.msfgDados)
        Me.fmeFaturas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeFaturas.Location = New System.Drawing.Point(3, 234)
        Me.fmeFaturas.Name = "fmeFaturas"
        Me.fmeFaturas.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeFaturas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeFaturas.Size = New System.Drawing.Size(618, 109)
        Me.fmeFaturas.TabIndex = 43
        Me.fmeFaturas.TabStop = False
        '
        'msfgDados
        '
        Me.msfgDados.Location = New System.Drawing.Point(3, 10)
        Me.msfgDados.Name = "msfgDados"
        Me.msfgDados.OcxState = CType(resources.GetObject("msfgDados.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msfgDados.Size = New System.Drawing.Size(611, 95)
        Me.msfgDados.TabIndex = 44
        '
        'fmeRegistra
        '
        Me.fmeRegistra.BackColor = System.Drawing.SystemColors.Control
        Me.fmeRegistra.Controls.Add(Me.cmdSalvar)
        Me.fmeRegistra.Controls.Add(Me.cmdVoltar)
        Me.fmeRegistra.Controls.Add(Me.dtpCorte)
        Me.fmeRegistra.Controls.Add(Me._lblAux_17)
        Me.fmeRegistra.Controls.Add(Me._lblAux_24)
        Me.fmeRegistra.Controls.Add(Me.lblNumNf)
        Me.fmeRegistra.Controls.Add(Me.lblMesAno)
        Me.fmeRegistra.Controls.Add(Me._lblAux_20)
        Me.fmeRegistra.Controls.Add(Me._lblAux_21)
        Me.fmeRegistra.Controls.Add(Me.lblDtPagto)
        Me.fmeRegistra.Enabled = False
        Me.fmeRegistra.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeRegistra.Location = New System.Drawing.Point(3, 351)
        Me.fmeRegistra.Name = "fmeRegistra"
        Me.fmeRegistra.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeRegistra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeRegistra.Size = New System.Drawing.Size(618, 109)
        Me.fmeRegistra.TabIndex = 45
        Me.fmeRegistra.TabStop = False
        Me.fmeRegistra.Visible = False
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Image = CType(resources.GetObject("cmdSalvar.Image"), System.Drawing.Image)
        Me.cmdSalvar.Location = New System.Drawing.Point(475, 49)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(73, 57)
        Me.cmdSalvar.TabIndex = 54
        Me.cmdSalvar.Text = "&Salvar"
        Me.cmdSalvar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdVoltar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.Location = New System.Drawing.Point(548, 49)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdVoltar.Size = New System.Drawing.Size(67, 57)
        Me.cmdVoltar.TabIndex = 55
        Me.cmdVoltar.Text = "&Voltar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'dtpCorte
        '
        Me.dtpCorte.Location = New System.Drawing.Point(239, 78)
        Me.dtpCorte.Name = "dtpCorte"
        Me.dtpCorte.Size = New System.Drawing.Size(224, 21)
        Me.dtpCorte.TabIndex = 53
        '
        '_lblAux_17
        '
        Me._lblAux_17.AutoSize = True
        Me._lblAux_17.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_17, CType(17, Short))
        Me._lblAux_17.Location = New System.Drawing.Point(195, 82)
        Me._lblAux_17.Name = "_lblAux_17"
        Me._lblAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_17.Size = New System.Drawing.Size(38, 13)
        Me._lblAux_17.TabIndex = 52
        Me._lblAux_17.Text = "Corte:"
        '
        '_lblAux_24
        '
        Me._lblAux_24.AutoSize = True
        Me._lblAux_24.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_24, CType(24, Short))
        Me._lblAux_24.Location = New System.Drawing.Point(289, 35)
        Me._lblAux_24.Name = "_lblAux_24"
        Me._lblAux_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_24.Size = New System.Drawing.Size(65, 13)
        Me._lblAux_24.TabIndex = 50
        Me._lblAux_24.Text = "Pagamento:"
        '
        'lblNumNf
        '
        Me.lblNumNf.BackColor = System.Drawing.Color.Transparent
        Me.lblNumNf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNumNf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumNf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumNf.Location = New System.Drawing.Point(85, 31)
        Me.lblNumNf.Name = "lblNumNf"
        Me.lblNumNf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumNf.Size = New System.Drawing.Size(73, 21)
        Me.lblNumNf.TabIndex = 47
        Me.lblNumNf.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMesAno
        '
        Me.lblMesAno.BackColor = System.Drawing.Color.Transparent
        Me.lblMesAno.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMesAno.Location = New System.Drawing.Point(226, 31)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMesAno.Size = New System.Drawing.Size(51, 21)
        Me.lblMesAno.TabIndex = 49
        Me.lblMesAno.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_20
        '
        Me._lblAux_20.AutoSize = True
        Me._lblAux_20.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_20, CType(20, Short))
        Me._lblAux_20.Location = New System.Drawing.Point(39, 35)
        Me._lblAux_20.Name = "_lblAux_20"
        Me._lblAux_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_20.Size = New System.Drawing.Size(43, 13)
        Me._lblAux_20.TabIndex = 46
        Me._lblAux_20.Text = "Fatura:"
        '
        '_lblAux_21
        '
        Me._lblAux_21.AutoSize = True
        Me._lblAux_21.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_21, CType(21, Short))
        Me._lblAux_21.Location = New System.Drawing.Point(170, 35)
        Me._lblAux_21.Name = "_lblAux_21"
        Me._lblAux_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_21.Size = New System.Drawing.Size(53, 13)
        Me._lblAux_21.TabIndex = 48
        Me._lblAux_21.Text = "Mês/Ano:"
        '
        'lblDtPagto
        '
        Me.lblDtPagto.BackColor = System.Drawing.Color.Transparent
        Me.lblDtPagto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDtPagto.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDtPagto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDtPagto.Location = New System.Drawing.Point(357, 31)
        Me.lblDtPagto.Name = "lblDtPagto"
        Me.lblDtPagto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDtPagto.Size = New System.Drawing.Size(68, 21)
        Me.lblDtPagto.TabIndex = 51
        Me.lblDtPagto.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmConfirmaCorteEspecial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(623, 463)
        Me.ControlBox = False
        Me.Controls.Add(Me.fmeFiltros)
        Me.Controls.Add(Me.fmeDados)
        Me.Controls.Add(Me.fmeFaturas)
        Me.Controls.Add(Me.fmeRegistra)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfirmaCorteEspecial"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Confirma corte - especial"
        Me.fmeFiltros.ResumeLayout(False)
        Me.fmeFiltros.PerformLayout()
        Me.fmeDados.ResumeLayout(False)
        Me.fmeDados.PerformLayout()
        Me.fmeFaturas.ResumeLayout(False)
        CType(Me.msfgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmeRegistra.ResumeLayout(False)
        Me.fmeRegistra.PerformLayout()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
