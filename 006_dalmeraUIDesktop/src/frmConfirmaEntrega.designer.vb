<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfirmaEntrega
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
	Public WithEvents cmdEntregaRota As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents cmdBuscar As System.Windows.Forms.Button
	Public WithEvents cmdLocalizarUnidadeConsumidora As System.Windows.Forms.Button
	Public WithEvents opbGrupoB As System.Windows.Forms.RadioButton
	Public WithEvents opbGrupoA As System.Windows.Forms.RadioButton
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents txtBarra As System.Windows.Forms.TextBox
	Public WithEvents cmdUltimo As System.Windows.Forms.Button
	Public WithEvents cmdProximo As System.Windows.Forms.Button
	Public WithEvents cmdAnterior As System.Windows.Forms.Button
	Public WithEvents cmdPrimeiro As System.Windows.Forms.Button
	Public WithEvents lblRegMax As System.Windows.Forms.Label
	Public WithEvents lblRegAtu As System.Windows.Forms.Label
	Public WithEvents lblRegMin As System.Windows.Forms.Label
	Public WithEvents fmeNavegacao As System.Windows.Forms.GroupBox
	Public WithEvents dtpEntrega As System.Windows.Forms.DateTimePicker
	Public WithEvents lblSituacao As System.Windows.Forms.Label
	Public WithEvents _lblAux_16 As System.Windows.Forms.Label
	Public WithEvents _lblAux_15 As System.Windows.Forms.Label
	Public WithEvents _lblAux_11 As System.Windows.Forms.Label
	Public WithEvents _lblAux_9 As System.Windows.Forms.Label
	Public WithEvents lblQuadra As System.Windows.Forms.Label
	Public WithEvents lblCep As System.Windows.Forms.Label
	Public WithEvents lblDistrito As System.Windows.Forms.Label
	Public WithEvents lblUf As System.Windows.Forms.Label
	Public WithEvents _lblAux_7 As System.Windows.Forms.Label
	Public WithEvents _lblAux_14 As System.Windows.Forms.Label
	Public WithEvents _lblAux_13 As System.Windows.Forms.Label
	Public WithEvents _lblAux_12 As System.Windows.Forms.Label
	Public WithEvents _lblAux_10 As System.Windows.Forms.Label
	Public WithEvents _lblAux_8 As System.Windows.Forms.Label
	Public WithEvents lblLote As System.Windows.Forms.Label
	Public WithEvents lblComplement As System.Windows.Forms.Label
	Public WithEvents lblNumero As System.Windows.Forms.Label
	Public WithEvents _lblAux_6 As System.Windows.Forms.Label
	Public WithEvents _lblAux_5 As System.Windows.Forms.Label
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents lblNomeUC As System.Windows.Forms.Label
	Public WithEvents lblEndereco As System.Windows.Forms.Label
	Public WithEvents lblBairro As System.Windows.Forms.Label
	Public WithEvents lblCidade As System.Windows.Forms.Label
	Public WithEvents lblRgIe As System.Windows.Forms.Label
	Public WithEvents lblCpfCnpj As System.Windows.Forms.Label
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents lblNomeReaviso As System.Windows.Forms.Label
	Public WithEvents lblPedidoPrazo As System.Windows.Forms.Label
	Public WithEvents _lblAux_28 As System.Windows.Forms.Label
	Public WithEvents lblSitReaviso As System.Windows.Forms.Label
	Public WithEvents lblClasse As System.Windows.Forms.Label
	Public WithEvents _lblAux_27 As System.Windows.Forms.Label
	Public WithEvents _lblAux_25 As System.Windows.Forms.Label
	Public WithEvents lblDtEntrega As System.Windows.Forms.Label
	Public WithEvents lblEstadoReaviso As System.Windows.Forms.Label
	Public WithEvents lblDtReaviso As System.Windows.Forms.Label
	Public WithEvents lblDtPrazo As System.Windows.Forms.Label
	Public WithEvents lblNumNf As System.Windows.Forms.Label
	Public WithEvents lblMesAno As System.Windows.Forms.Label
	Public WithEvents lblDtVecto As System.Windows.Forms.Label
	Public WithEvents lblValor As System.Windows.Forms.Label
	Public WithEvents lblDtPagto As System.Windows.Forms.Label
	Public WithEvents _lblAux_17 As System.Windows.Forms.Label
	Public WithEvents _lblAux_18 As System.Windows.Forms.Label
	Public WithEvents _lblAux_19 As System.Windows.Forms.Label
	Public WithEvents _lblAux_20 As System.Windows.Forms.Label
	Public WithEvents _lblAux_21 As System.Windows.Forms.Label
	Public WithEvents _lblAux_22 As System.Windows.Forms.Label
	Public WithEvents _lblAux_23 As System.Windows.Forms.Label
	Public WithEvents _lblAux_24 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _lblAux_26 As System.Windows.Forms.Label
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfirmaEntrega))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdEntregaRota = New System.Windows.Forms.Button()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.cmdBuscar = New System.Windows.Forms.Button()
        Me.cmdLocalizarUnidadeConsumidora = New System.Windows.Forms.Button()
        Me.opbGrupoB = New System.Windows.Forms.RadioButton()
        Me.opbGrupoA = New System.Windows.Forms.RadioButton()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.txtBarra = New System.Windows.Forms.TextBox()
        Me.fmeNavegacao = New System.Windows.Forms.GroupBox()
        Me.cmdUltimo = New System.Windows.Forms.Button()
        Me.cmdProximo = New System.Windows.Forms.Button()
        Me.cmdAnterior = New System.Windows.Forms.Button()
        Me.cmdPrimeiro = New System.Windows.Forms.Button()
        Me.lblRegMax = New System.Windows.Forms.Label()
        Me.lblRegAtu = New System.Windows.Forms.Label()
        Me.lblRegMin = New System.Windows.Forms.Label()
        Me.dtpEntrega = New System.Windows.Forms.DateTimePicker()
        Me._fmeAux_0 = New System.Windows.Forms.GroupBox()
        Me.lblSituacao = New System.Windows.Forms.Label()
        Me._lblAux_16 = New System.Windows.Forms.Label()
        Me._lblAux_15 = New System.Windows.Forms.Label()
        Me._lblAux_11 = New System.Windows.Forms.Label()
        Me._lblAux_9 = New System.Windows.Forms.Label()
        Me.lblQuadra = New System.Windows.Forms.Label()
        Me.lblCep = New System.Windows.Forms.Label()
        Me.lblDistrito = New System.Windows.Forms.Label()
        Me.lblUf = New System.Windows.Forms.Label()
        Me._lblAux_7 = New System.Windows.Forms.Label()
        Me._lblAux_14 = New System.Windows.Forms.Label()
        Me._lblAux_13 = New System.Windows.Forms.Label()
        Me._lblAux_12 = New System.Windows.Forms.Label()
        Me._lblAux_10 = New System.Windows.Forms.Label()
        Me._lblAux_8 = New System.Windows.Forms.Label()
        Me.lblLote = New System.Windows.Forms.Label()
        Me.lblComplement = New System.Windows.Forms.Label()
        Me.lblNumero = New System.Windows.Forms.Label()
        Me._lblAux_6 = New System.Windows.Forms.Label()
        Me._lblAux_5 = New System.Windows.Forms.Label()
        Me._lblAux_4 = New System.Windows.Forms.Label()
        Me._lblAux_3 = New System.Windows.Forms.Label()
        Me.lblNomeUC = New System.Windows.Forms.Label()
        Me.lblEndereco = New System.Windows.Forms.Label()
        Me.lblBairro = New System.Windows.Forms.Label()
        Me.lblCidade = New System.Windows.Forms.Label()
        Me.lblRgIe = New System.Windows.Forms.Label()
        Me.lblCpfCnpj = New System.Windows.Forms.Label()
        Me._fmeAux_1 = New System.Windows.Forms.GroupBox()
        Me._lblAux_2 = New System.Windows.Forms.Label()
        Me.lblNomeReaviso = New System.Windows.Forms.Label()
        Me.lblPedidoPrazo = New System.Windows.Forms.Label()
        Me._lblAux_28 = New System.Windows.Forms.Label()
        Me.lblSitReaviso = New System.Windows.Forms.Label()
        Me.lblClasse = New System.Windows.Forms.Label()
        Me._lblAux_27 = New System.Windows.Forms.Label()
        Me._lblAux_25 = New System.Windows.Forms.Label()
        Me.lblDtEntrega = New System.Windows.Forms.Label()
        Me.lblEstadoReaviso = New System.Windows.Forms.Label()
        Me.lblDtReaviso = New System.Windows.Forms.Label()
        Me.lblDtPrazo = New System.Windows.Forms.Label()
        Me.lblNumNf = New System.Windows.Forms.Label()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.lblDtVecto = New System.Windows.Forms.Label()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.lblDtPagto = New System.Windows.Forms.Label()
        Me._lblAux_17 = New System.Windows.Forms.Label()
        Me._lblAux_18 = New System.Windows.Forms.Label()
        Me._lblAux_19 = New System.Windows.Forms.Label()
        Me._lblAux_20 = New System.Windows.Forms.Label()
        Me._lblAux_21 = New System.Windows.Forms.Label()
        Me._lblAux_22 = New System.Windows.Forms.Label()
        Me._lblAux_23 = New System.Windows.Forms.Label()
        Me._lblAux_24 = New System.Windows.Forms.Label()
        Me._lblAux_1 = New System.Windows.Forms.Label()
        Me._lblAux_0 = New System.Windows.Forms.Label()
        Me._lblAux_26 = New System.Windows.Forms.Label()
        Me.fmeAux = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.msfReaviso = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.fmeNavegacao.SuspendLayout()
        Me._fmeAux_0.SuspendLayout()
        Me._fmeAux_1.SuspendLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.msfReaviso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdEntregaRota
        '
        Me.cmdEntregaRota.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEntregaRota.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEntregaRota.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEntregaRota.Location = New System.Drawing.Point(5, 455)
        Me.cmdEntregaRota.Name = "cmdEntregaRota"
        Me.cmdEntregaRota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEntregaRota.Size = New System.Drawing.Size(147, 26)
        Me.cmdEntregaRota.TabIndex = 77
        Me.cmdEntregaRota.Text = "Entrega por Rota"
        Me.cmdEntregaRota.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.Location = New System.Drawing.Point(550, 0)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.TabIndex = 74
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Image = CType(resources.GetObject("cmdSalvar.Image"), System.Drawing.Image)
        Me.cmdSalvar.Location = New System.Drawing.Point(477, 0)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(73, 57)
        Me.cmdSalvar.TabIndex = 73
        Me.cmdSalvar.Text = "&Salvar"
        Me.cmdSalvar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdBuscar
        '
        Me.cmdBuscar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBuscar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBuscar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBuscar.Image = CType(resources.GetObject("cmdBuscar.Image"), System.Drawing.Image)
        Me.cmdBuscar.Location = New System.Drawing.Point(404, 0)
        Me.cmdBuscar.Name = "cmdBuscar"
        Me.cmdBuscar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBuscar.Size = New System.Drawing.Size(73, 57)
        Me.cmdBuscar.TabIndex = 7
        Me.cmdBuscar.Text = "&Filtrar"
        Me.cmdBuscar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBuscar.UseVisualStyleBackColor = False
        '
        'cmdLocalizarUnidadeConsumidora
        '
        Me.cmdLocalizarUnidadeConsumidora.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizarUnidadeConsumidora.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizarUnidadeConsumidora.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizarUnidadeConsumidora.Image = CType(resources.GetObject("cmdLocalizarUnidadeConsumidora.Image"), System.Drawing.Image)
        Me.cmdLocalizarUnidadeConsumidora.Location = New System.Drawing.Point(355, 31)
        Me.cmdLocalizarUnidadeConsumidora.Name = "cmdLocalizarUnidadeConsumidora"
        Me.cmdLocalizarUnidadeConsumidora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizarUnidadeConsumidora.Size = New System.Drawing.Size(29, 26)
        Me.cmdLocalizarUnidadeConsumidora.TabIndex = 6
        Me.cmdLocalizarUnidadeConsumidora.TabStop = False
        Me.cmdLocalizarUnidadeConsumidora.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizarUnidadeConsumidora.UseVisualStyleBackColor = False
        '
        'opbGrupoB
        '
        Me.opbGrupoB.BackColor = System.Drawing.SystemColors.Control
        Me.opbGrupoB.CausesValidation = False
        Me.opbGrupoB.Checked = True
        Me.opbGrupoB.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbGrupoB.Location = New System.Drawing.Point(76, 35)
        Me.opbGrupoB.Name = "opbGrupoB"
        Me.opbGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoB.Size = New System.Drawing.Size(68, 18)
        Me.opbGrupoB.TabIndex = 9
        Me.opbGrupoB.TabStop = True
        Me.opbGrupoB.Text = "Grupo B"
        Me.opbGrupoB.UseVisualStyleBackColor = False
        '
        'opbGrupoA
        '
        Me.opbGrupoA.BackColor = System.Drawing.SystemColors.Control
        Me.opbGrupoA.CausesValidation = False
        Me.opbGrupoA.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbGrupoA.Location = New System.Drawing.Point(5, 34)
        Me.opbGrupoA.Name = "opbGrupoA"
        Me.opbGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoA.Size = New System.Drawing.Size(66, 18)
        Me.opbGrupoA.TabIndex = 8
        Me.opbGrupoA.Text = "Grupo A"
        Me.opbGrupoA.UseVisualStyleBackColor = False
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(214, 34)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(41, 21)
        Me.txtZona.TabIndex = 3
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(255, 34)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(33, 21)
        Me.txtLivro.TabIndex = 4
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(288, 34)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(66, 21)
        Me.txtConta.TabIndex = 5
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBarra
        '
        Me.txtBarra.AcceptsReturn = True
        Me.txtBarra.BackColor = System.Drawing.SystemColors.Window
        Me.txtBarra.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBarra.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBarra.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBarra.Location = New System.Drawing.Point(93, 0)
        Me.txtBarra.MaxLength = 28
        Me.txtBarra.Name = "txtBarra"
        Me.txtBarra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBarra.Size = New System.Drawing.Size(292, 23)
        Me.txtBarra.TabIndex = 1
        Me.txtBarra.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'fmeNavegacao
        '
        Me.fmeNavegacao.BackColor = System.Drawing.SystemColors.Control
        Me.fmeNavegacao.Controls.Add(Me.cmdUltimo)
        Me.fmeNavegacao.Controls.Add(Me.cmdProximo)
        Me.fmeNavegacao.Controls.Add(Me.cmdAnterior)
        Me.fmeNavegacao.Controls.Add(Me.cmdPrimeiro)
        Me.fmeNavegacao.Controls.Add(Me.lblRegMax)
        Me.fmeNavegacao.Controls.Add(Me.lblRegAtu)
        Me.fmeNavegacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeNavegacao.Location = New System.Drawing.Point(663, 382)
        Me.fmeNavegacao.Name = "fmeNavegacao"
        Me.fmeNavegacao.Padding = New System.Windows.Forms.Padding(0)
        Me.fmeNavegacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmeNavegacao.Size = New System.Drawing.Size(23, 15)
        Me.fmeNavegacao.TabIndex = 63
        Me.fmeNavegacao.TabStop = False
        Me.fmeNavegacao.Visible = False
        '
        'cmdUltimo
        '
        Me.cmdUltimo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUltimo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUltimo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUltimo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUltimo.Location = New System.Drawing.Point(262, 10)
        Me.cmdUltimo.Name = "cmdUltimo"
        Me.cmdUltimo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUltimo.Size = New System.Drawing.Size(28, 21)
        Me.cmdUltimo.TabIndex = 69
        Me.cmdUltimo.TabStop = False
        Me.cmdUltimo.Text = ">|"
        Me.cmdUltimo.UseVisualStyleBackColor = False
        '
        'cmdProximo
        '
        Me.cmdProximo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProximo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProximo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProximo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProximo.Location = New System.Drawing.Point(234, 10)
        Me.cmdProximo.Name = "cmdProximo"
        Me.cmdProximo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProximo.Size = New System.Drawing.Size(28, 21)
        Me.cmdProximo.TabIndex = 68
        Me.cmdProximo.TabStop = False
        Me.cmdProximo.Text = ">>"
        Me.cmdProximo.UseVisualStyleBackColor = False
        '
        'cmdAnterior
        '
        Me.cmdAnterior.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAnterior.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAnterior.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAnterior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAnterior.Location = New System.Drawing.Point(118, 10)
        Me.cmdAnterior.Name = "cmdAnterior"
        Me.cmdAnterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAnterior.Size = New System.Drawing.Size(28, 21)
        Me.cmdAnterior.TabIndex = 66
        Me.cmdAnterior.TabStop = False
        Me.cmdAnterior.Text = "<<"
        Me.cmdAnterior.UseVisualStyleBackColor = False
        '
        'cmdPrimeiro
        '
        Me.cmdPrimeiro.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrimeiro.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrimeiro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrimeiro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrimeiro.Location = New System.Drawing.Point(91, 10)
        Me.cmdPrimeiro.Name = "cmdPrimeiro"
        Me.cmdPrimeiro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrimeiro.Size = New System.Drawing.Size(28, 21)
        Me.cmdPrimeiro.TabIndex = 65
        Me.cmdPrimeiro.TabStop = False
        Me.cmdPrimeiro.Text = "|<"
        Me.cmdPrimeiro.UseVisualStyleBackColor = False
        '
        'lblRegMax
        '
        Me.lblRegMax.BackColor = System.Drawing.Color.Transparent
        Me.lblRegMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRegMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRegMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRegMax.Location = New System.Drawing.Point(289, 10)
        Me.lblRegMax.Name = "lblRegMax"
        Me.lblRegMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRegMax.Size = New System.Drawing.Size(89, 21)
        Me.lblRegMax.TabIndex = 70
        Me.lblRegMax.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRegAtu
        '
        Me.lblRegAtu.BackColor = System.Drawing.Color.Transparent
        Me.lblRegAtu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRegAtu.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRegAtu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRegAtu.Location = New System.Drawing.Point(146, 10)
        Me.lblRegAtu.Name = "lblRegAtu"
        Me.lblRegAtu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRegAtu.Size = New System.Drawing.Size(89, 21)
        Me.lblRegAtu.TabIndex = 67
        Me.lblRegAtu.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRegMin
        '
        Me.lblRegMin.BackColor = System.Drawing.Color.Transparent
        Me.lblRegMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRegMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRegMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRegMin.Location = New System.Drawing.Point(663, 338)
        Me.lblRegMin.Name = "lblRegMin"
        Me.lblRegMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRegMin.Size = New System.Drawing.Size(49, 21)
        Me.lblRegMin.TabIndex = 64
        Me.lblRegMin.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblRegMin.Visible = False
        '
        'dtpEntrega
        '
        Me.dtpEntrega.Location = New System.Drawing.Point(472, 456)
        Me.dtpEntrega.Name = "dtpEntrega"
        Me.dtpEntrega.Size = New System.Drawing.Size(151, 21)
        Me.dtpEntrega.TabIndex = 72
        '
        '_fmeAux_0
        '
        Me._fmeAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_0.Controls.Add(Me.lblSituacao)
        Me._fmeAux_0.Controls.Add(Me._lblAux_16)
        Me._fmeAux_0.Controls.Add(Me._lblAux_15)
        Me._fmeAux_0.Controls.Add(Me._lblAux_11)
        Me._fmeAux_0.Controls.Add(Me._lblAux_9)
        Me._fmeAux_0.Controls.Add(Me.lblQuadra)
        Me._fmeAux_0.Controls.Add(Me.lblCep)
        Me._fmeAux_0.Controls.Add(Me.lblDistrito)
        Me._fmeAux_0.Controls.Add(Me.lblUf)
        Me._fmeAux_0.Controls.Add(Me._lblAux_7)
        Me._fmeAux_0.Controls.Add(Me._lblAux_14)
        Me._fmeAux_0.Controls.Add(Me._lblAux_13)
        Me._fmeAux_0.Controls.Add(Me._lblAux_12)
        Me._fmeAux_0.Controls.Add(Me._lblAux_10)
        Me._fmeAux_0.Controls.Add(Me._lblAux_8)
        Me._fmeAux_0.Controls.Add(Me.lblLote)
        Me._fmeAux_0.Controls.Add(Me.lblComplement)
        Me._fmeAux_0.Controls.Add(Me.lblNumero)
        Me._fmeAux_0.Controls.Add(Me._lblAux_6)
        Me._fmeAux_0.Controls.Add(Me._lblAux_5)
        Me._fmeAux_0.Controls.Add(Me._lblAux_4)
        Me._fmeAux_0.Controls.Add(Me._lblAux_3)
        Me._fmeAux_0.Controls.Add(Me.lblNomeUC)
        Me._fmeAux_0.Controls.Add(Me.lblEndereco)
        Me._fmeAux_0.Controls.Add(Me.lblBairro)
        Me._fmeAux_0.Controls.Add(Me.lblCidade)
        Me._fmeAux_0.Controls.Add(Me.lblRgIe)
        Me._fmeAux_0.Controls.Add(Me.lblCpfCnpj)
        Me._fmeAux_0.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_0, CType(0, Short))
        Me._fmeAux_0.Location = New System.Drawing.Point(5, 52)
        Me._fmeAux_0.Name = "_fmeAux_0"
        Me._fmeAux_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_0.Size = New System.Drawing.Size(618, 168)
        Me._fmeAux_0.TabIndex = 10
        Me._fmeAux_0.TabStop = False
        Me._fmeAux_0.Text = "Dados Unidade Consumidora"
        '
        'lblSituacao
        '
        Me.lblSituacao.BackColor = System.Drawing.Color.Transparent
        Me.lblSituacao.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSituacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSituacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSituacao.Location = New System.Drawing.Point(555, 141)
        Me.lblSituacao.Name = "lblSituacao"
        Me.lblSituacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSituacao.Size = New System.Drawing.Size(57, 21)
        Me.lblSituacao.TabIndex = 38
        Me.lblSituacao.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_16
        '
        Me._lblAux_16.AutoSize = True
        Me._lblAux_16.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_16, CType(16, Short))
        Me._lblAux_16.Location = New System.Drawing.Point(509, 145)
        Me._lblAux_16.Name = "_lblAux_16"
        Me._lblAux_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_16.Size = New System.Drawing.Size(59, 13)
        Me._lblAux_16.TabIndex = 37
        Me._lblAux_16.Text = "Situação:"
        '
        '_lblAux_15
        '
        Me._lblAux_15.AutoSize = True
        Me._lblAux_15.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_15, CType(15, Short))
        Me._lblAux_15.Location = New System.Drawing.Point(509, 120)
        Me._lblAux_15.Name = "_lblAux_15"
        Me._lblAux_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_15.Size = New System.Drawing.Size(51, 13)
        Me._lblAux_15.TabIndex = 31
        Me._lblAux_15.Text = "Quadra:"
        '
        '_lblAux_11
        '
        Me._lblAux_11.AutoSize = True
        Me._lblAux_11.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_11, CType(11, Short))
        Me._lblAux_11.Location = New System.Drawing.Point(257, 120)
        Me._lblAux_11.Name = "_lblAux_11"
        Me._lblAux_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_11.Size = New System.Drawing.Size(52, 13)
        Me._lblAux_11.TabIndex = 29
        Me._lblAux_11.Text = "Distrito:"
        '
        '_lblAux_9
        '
        Me._lblAux_9.AutoSize = True
        Me._lblAux_9.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_9, CType(9, Short))
        Me._lblAux_9.Location = New System.Drawing.Point(7, 120)
        Me._lblAux_9.Name = "_lblAux_9"
        Me._lblAux_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_9.Size = New System.Drawing.Size(31, 13)
        Me._lblAux_9.TabIndex = 25
        Me._lblAux_9.Text = "Cep:"
        '
        'lblQuadra
        '
        Me.lblQuadra.BackColor = System.Drawing.Color.Transparent
        Me.lblQuadra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQuadra.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQuadra.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQuadra.Location = New System.Drawing.Point(555, 116)
        Me.lblQuadra.Name = "lblQuadra"
        Me.lblQuadra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQuadra.Size = New System.Drawing.Size(57, 21)
        Me.lblQuadra.TabIndex = 32
        Me.lblQuadra.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCep
        '
        Me.lblCep.BackColor = System.Drawing.Color.Transparent
        Me.lblCep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCep.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCep.Location = New System.Drawing.Point(58, 116)
        Me.lblCep.Name = "lblCep"
        Me.lblCep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCep.Size = New System.Drawing.Size(81, 21)
        Me.lblCep.TabIndex = 26
        Me.lblCep.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDistrito
        '
        Me.lblDistrito.BackColor = System.Drawing.Color.Transparent
        Me.lblDistrito.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDistrito.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDistrito.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDistrito.Location = New System.Drawing.Point(309, 116)
        Me.lblDistrito.Name = "lblDistrito"
        Me.lblDistrito.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDistrito.Size = New System.Drawing.Size(195, 21)
        Me.lblDistrito.TabIndex = 30
        '
        'lblUf
        '
        Me.lblUf.BackColor = System.Drawing.Color.Transparent
        Me.lblUf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUf.Location = New System.Drawing.Point(220, 116)
        Me.lblUf.Name = "lblUf"
        Me.lblUf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUf.Size = New System.Drawing.Size(33, 21)
        Me.lblUf.TabIndex = 28
        Me.lblUf.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_7
        '
        Me._lblAux_7.AutoSize = True
        Me._lblAux_7.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_7, CType(7, Short))
        Me._lblAux_7.Location = New System.Drawing.Point(197, 120)
        Me._lblAux_7.Name = "_lblAux_7"
        Me._lblAux_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_7.Size = New System.Drawing.Size(24, 13)
        Me._lblAux_7.TabIndex = 27
        Me._lblAux_7.Text = "UF:"
        '
        '_lblAux_14
        '
        Me._lblAux_14.AutoSize = True
        Me._lblAux_14.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_14, CType(14, Short))
        Me._lblAux_14.Location = New System.Drawing.Point(509, 95)
        Me._lblAux_14.Name = "_lblAux_14"
        Me._lblAux_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_14.Size = New System.Drawing.Size(35, 13)
        Me._lblAux_14.TabIndex = 23
        Me._lblAux_14.Text = "Lote:"
        '
        '_lblAux_13
        '
        Me._lblAux_13.AutoSize = True
        Me._lblAux_13.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_13, CType(13, Short))
        Me._lblAux_13.Location = New System.Drawing.Point(513, 47)
        Me._lblAux_13.Name = "_lblAux_13"
        Me._lblAux_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_13.Size = New System.Drawing.Size(54, 13)
        Me._lblAux_13.TabIndex = 15
        Me._lblAux_13.Text = "Número:"
        '
        '_lblAux_12
        '
        Me._lblAux_12.AutoSize = True
        Me._lblAux_12.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_12, CType(12, Short))
        Me._lblAux_12.Location = New System.Drawing.Point(257, 145)
        Me._lblAux_12.Name = "_lblAux_12"
        Me._lblAux_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_12.Size = New System.Drawing.Size(43, 13)
        Me._lblAux_12.TabIndex = 35
        Me._lblAux_12.Text = "Rg/Ie:"
        '
        '_lblAux_10
        '
        Me._lblAux_10.AutoSize = True
        Me._lblAux_10.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_10, CType(10, Short))
        Me._lblAux_10.Location = New System.Drawing.Point(7, 145)
        Me._lblAux_10.Name = "_lblAux_10"
        Me._lblAux_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_10.Size = New System.Drawing.Size(59, 13)
        Me._lblAux_10.TabIndex = 33
        Me._lblAux_10.Text = "Cpf/Cnpj:"
        '
        '_lblAux_8
        '
        Me._lblAux_8.AutoSize = True
        Me._lblAux_8.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_8, CType(8, Short))
        Me._lblAux_8.Location = New System.Drawing.Point(7, 71)
        Me._lblAux_8.Name = "_lblAux_8"
        Me._lblAux_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_8.Size = New System.Drawing.Size(66, 13)
        Me._lblAux_8.TabIndex = 17
        Me._lblAux_8.Text = "Complem.:"
        '
        'lblLote
        '
        Me.lblLote.BackColor = System.Drawing.Color.Transparent
        Me.lblLote.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLote.Location = New System.Drawing.Point(555, 91)
        Me.lblLote.Name = "lblLote"
        Me.lblLote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLote.Size = New System.Drawing.Size(57, 21)
        Me.lblLote.TabIndex = 24
        Me.lblLote.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblComplement
        '
        Me.lblComplement.BackColor = System.Drawing.Color.Transparent
        Me.lblComplement.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblComplement.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComplement.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblComplement.Location = New System.Drawing.Point(58, 67)
        Me.lblComplement.Name = "lblComplement"
        Me.lblComplement.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComplement.Size = New System.Drawing.Size(554, 21)
        Me.lblComplement.TabIndex = 18
        '
        'lblNumero
        '
        Me.lblNumero.BackColor = System.Drawing.Color.Transparent
        Me.lblNumero.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNumero.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumero.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumero.Location = New System.Drawing.Point(555, 43)
        Me.lblNumero.Name = "lblNumero"
        Me.lblNumero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumero.Size = New System.Drawing.Size(57, 21)
        Me.lblNumero.TabIndex = 16
        Me.lblNumero.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_6, CType(6, Short))
        Me._lblAux_6.Location = New System.Drawing.Point(257, 95)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(63, 13)
        Me._lblAux_6.TabIndex = 21
        Me._lblAux_6.Text = "Municipio:"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_5, CType(5, Short))
        Me._lblAux_5.Location = New System.Drawing.Point(7, 95)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(44, 13)
        Me._lblAux_5.TabIndex = 19
        Me._lblAux_5.Text = "Bairro:"
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_4, CType(4, Short))
        Me._lblAux_4.Location = New System.Drawing.Point(7, 47)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(62, 13)
        Me._lblAux_4.TabIndex = 13
        Me._lblAux_4.Text = "Endereço:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_3, CType(3, Short))
        Me._lblAux_3.Location = New System.Drawing.Point(7, 22)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(42, 13)
        Me._lblAux_3.TabIndex = 11
        Me._lblAux_3.Text = "Nome:"
        '
        'lblNomeUC
        '
        Me.lblNomeUC.BackColor = System.Drawing.Color.Transparent
        Me.lblNomeUC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomeUC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNomeUC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNomeUC.Location = New System.Drawing.Point(58, 18)
        Me.lblNomeUC.Name = "lblNomeUC"
        Me.lblNomeUC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNomeUC.Size = New System.Drawing.Size(554, 21)
        Me.lblNomeUC.TabIndex = 12
        '
        'lblEndereco
        '
        Me.lblEndereco.BackColor = System.Drawing.Color.Transparent
        Me.lblEndereco.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEndereco.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEndereco.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndereco.Location = New System.Drawing.Point(58, 43)
        Me.lblEndereco.Name = "lblEndereco"
        Me.lblEndereco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEndereco.Size = New System.Drawing.Size(419, 21)
        Me.lblEndereco.TabIndex = 14
        '
        'lblBairro
        '
        Me.lblBairro.BackColor = System.Drawing.Color.Transparent
        Me.lblBairro.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBairro.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBairro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBairro.Location = New System.Drawing.Point(58, 91)
        Me.lblBairro.Name = "lblBairro"
        Me.lblBairro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBairro.Size = New System.Drawing.Size(195, 21)
        Me.lblBairro.TabIndex = 20
        '
        'lblCidade
        '
        Me.lblCidade.BackColor = System.Drawing.Color.Transparent
        Me.lblCidade.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCidade.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCidade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCidade.Location = New System.Drawing.Point(309, 91)
        Me.lblCidade.Name = "lblCidade"
        Me.lblCidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCidade.Size = New System.Drawing.Size(195, 21)
        Me.lblCidade.TabIndex = 22
        '
        'lblRgIe
        '
        Me.lblRgIe.BackColor = System.Drawing.Color.Transparent
        Me.lblRgIe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRgIe.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRgIe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRgIe.Location = New System.Drawing.Point(309, 141)
        Me.lblRgIe.Name = "lblRgIe"
        Me.lblRgIe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRgIe.Size = New System.Drawing.Size(138, 21)
        Me.lblRgIe.TabIndex = 36
        Me.lblRgIe.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblCpfCnpj
        '
        Me.lblCpfCnpj.BackColor = System.Drawing.Color.Transparent
        Me.lblCpfCnpj.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCpfCnpj.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCpfCnpj.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCpfCnpj.Location = New System.Drawing.Point(58, 141)
        Me.lblCpfCnpj.Name = "lblCpfCnpj"
        Me.lblCpfCnpj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCpfCnpj.Size = New System.Drawing.Size(195, 21)
        Me.lblCpfCnpj.TabIndex = 34
        Me.lblCpfCnpj.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_fmeAux_1
        '
        Me._fmeAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._fmeAux_1.Controls.Add(Me._lblAux_2)
        Me._fmeAux_1.Controls.Add(Me.lblNomeReaviso)
        Me._fmeAux_1.Controls.Add(Me.lblPedidoPrazo)
        Me._fmeAux_1.Controls.Add(Me._lblAux_28)
        Me._fmeAux_1.Controls.Add(Me.lblSitReaviso)
        Me._fmeAux_1.Controls.Add(Me.lblClasse)
        Me._fmeAux_1.Controls.Add(Me._lblAux_27)
        Me._fmeAux_1.Controls.Add(Me._lblAux_25)
        Me._fmeAux_1.Controls.Add(Me.lblDtEntrega)
        Me._fmeAux_1.Controls.Add(Me.lblEstadoReaviso)
        Me._fmeAux_1.Controls.Add(Me.lblDtReaviso)
        Me._fmeAux_1.Controls.Add(Me.lblDtPrazo)
        Me._fmeAux_1.Controls.Add(Me.lblNumNf)
        Me._fmeAux_1.Controls.Add(Me.lblMesAno)
        Me._fmeAux_1.Controls.Add(Me.lblDtVecto)
        Me._fmeAux_1.Controls.Add(Me.lblValor)
        Me._fmeAux_1.Controls.Add(Me.lblDtPagto)
        Me._fmeAux_1.Controls.Add(Me._lblAux_17)
        Me._fmeAux_1.Controls.Add(Me._lblAux_18)
        Me._fmeAux_1.Controls.Add(Me._lblAux_19)
        Me._fmeAux_1.Controls.Add(Me._lblAux_20)
        Me._fmeAux_1.Controls.Add(Me._lblAux_21)
        Me._fmeAux_1.Controls.Add(Me._lblAux_22)
        Me._fmeAux_1.Controls.Add(Me._lblAux_23)
        Me._fmeAux_1.Controls.Add(Me._lblAux_24)
        Me._fmeAux_1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fmeAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmeAux.SetIndex(Me._fmeAux_1, CType(1, Short))
        Me._fmeAux_1.Location = New System.Drawing.Point(5, 319)
        Me._fmeAux_1.Name = "_fmeAux_1"
        Me._fmeAux_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fmeAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fmeAux_1.Size = New System.Drawing.Size(618, 130)
        Me._fmeAux_1.TabIndex = 39
        Me._fmeAux_1.TabStop = False
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_2, CType(2, Short))
        Me._lblAux_2.Location = New System.Drawing.Point(13, 14)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(42, 13)
        Me._lblAux_2.TabIndex = 76
        Me._lblAux_2.Text = "Nome:"
        '
        'lblNomeReaviso
        '
        Me.lblNomeReaviso.BackColor = System.Drawing.Color.Transparent
        Me.lblNomeReaviso.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomeReaviso.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNomeReaviso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNomeReaviso.Location = New System.Drawing.Point(60, 11)
        Me.lblNomeReaviso.Name = "lblNomeReaviso"
        Me.lblNomeReaviso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNomeReaviso.Size = New System.Drawing.Size(554, 21)
        Me.lblNomeReaviso.TabIndex = 75
        '
        'lblPedidoPrazo
        '
        Me.lblPedidoPrazo.BackColor = System.Drawing.Color.Transparent
        Me.lblPedidoPrazo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPedidoPrazo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPedidoPrazo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPedidoPrazo.Location = New System.Drawing.Point(523, 34)
        Me.lblPedidoPrazo.Name = "lblPedidoPrazo"
        Me.lblPedidoPrazo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPedidoPrazo.Size = New System.Drawing.Size(88, 21)
        Me.lblPedidoPrazo.TabIndex = 56
        Me.lblPedidoPrazo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_28
        '
        Me._lblAux_28.AutoSize = True
        Me._lblAux_28.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_28, CType(28, Short))
        Me._lblAux_28.Location = New System.Drawing.Point(448, 38)
        Me._lblAux_28.Name = "_lblAux_28"
        Me._lblAux_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_28.Size = New System.Drawing.Size(83, 13)
        Me._lblAux_28.TabIndex = 55
        Me._lblAux_28.Text = "Pedido Prazo:"
        '
        'lblSitReaviso
        '
        Me.lblSitReaviso.BackColor = System.Drawing.Color.Transparent
        Me.lblSitReaviso.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSitReaviso.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSitReaviso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSitReaviso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSitReaviso.Location = New System.Drawing.Point(226, 57)
        Me.lblSitReaviso.Name = "lblSitReaviso"
        Me.lblSitReaviso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSitReaviso.Size = New System.Drawing.Size(20, 21)
        Me.lblSitReaviso.TabIndex = 44
        Me.lblSitReaviso.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblClasse
        '
        Me.lblClasse.BackColor = System.Drawing.Color.Transparent
        Me.lblClasse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblClasse.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblClasse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClasse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClasse.Location = New System.Drawing.Point(323, 102)
        Me.lblClasse.Name = "lblClasse"
        Me.lblClasse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblClasse.Size = New System.Drawing.Size(88, 21)
        Me.lblClasse.TabIndex = 54
        Me.lblClasse.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_27
        '
        Me._lblAux_27.AutoSize = True
        Me._lblAux_27.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_27, CType(27, Short))
        Me._lblAux_27.Location = New System.Drawing.Point(263, 106)
        Me._lblAux_27.Name = "_lblAux_27"
        Me._lblAux_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_27.Size = New System.Drawing.Size(46, 13)
        Me._lblAux_27.TabIndex = 53
        Me._lblAux_27.Text = "Classe:"
        '
        '_lblAux_25
        '
        Me._lblAux_25.AutoSize = True
        Me._lblAux_25.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_25, CType(25, Short))
        Me._lblAux_25.Location = New System.Drawing.Point(263, 84)
        Me._lblAux_25.Name = "_lblAux_25"
        Me._lblAux_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_25.Size = New System.Drawing.Size(54, 13)
        Me._lblAux_25.TabIndex = 51
        Me._lblAux_25.Text = "Entrega:"
        '
        'lblDtEntrega
        '
        Me.lblDtEntrega.BackColor = System.Drawing.Color.Transparent
        Me.lblDtEntrega.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDtEntrega.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDtEntrega.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDtEntrega.Location = New System.Drawing.Point(323, 80)
        Me.lblDtEntrega.Name = "lblDtEntrega"
        Me.lblDtEntrega.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDtEntrega.Size = New System.Drawing.Size(88, 21)
        Me.lblDtEntrega.TabIndex = 52
        Me.lblDtEntrega.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblEstadoReaviso
        '
        Me.lblEstadoReaviso.BackColor = System.Drawing.Color.Transparent
        Me.lblEstadoReaviso.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEstadoReaviso.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEstadoReaviso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstadoReaviso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEstadoReaviso.Location = New System.Drawing.Point(60, 80)
        Me.lblEstadoReaviso.Name = "lblEstadoReaviso"
        Me.lblEstadoReaviso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEstadoReaviso.Size = New System.Drawing.Size(186, 47)
        Me.lblEstadoReaviso.TabIndex = 46
        Me.lblEstadoReaviso.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDtReaviso
        '
        Me.lblDtReaviso.BackColor = System.Drawing.Color.Transparent
        Me.lblDtReaviso.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDtReaviso.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDtReaviso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDtReaviso.Location = New System.Drawing.Point(323, 34)
        Me.lblDtReaviso.Name = "lblDtReaviso"
        Me.lblDtReaviso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDtReaviso.Size = New System.Drawing.Size(88, 21)
        Me.lblDtReaviso.TabIndex = 48
        Me.lblDtReaviso.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDtPrazo
        '
        Me.lblDtPrazo.BackColor = System.Drawing.Color.Transparent
        Me.lblDtPrazo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDtPrazo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDtPrazo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDtPrazo.Location = New System.Drawing.Point(323, 57)
        Me.lblDtPrazo.Name = "lblDtPrazo"
        Me.lblDtPrazo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDtPrazo.Size = New System.Drawing.Size(88, 21)
        Me.lblDtPrazo.TabIndex = 50
        Me.lblDtPrazo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNumNf
        '
        Me.lblNumNf.BackColor = System.Drawing.Color.Transparent
        Me.lblNumNf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNumNf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumNf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumNf.Location = New System.Drawing.Point(60, 34)
        Me.lblNumNf.Name = "lblNumNf"
        Me.lblNumNf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumNf.Size = New System.Drawing.Size(73, 21)
        Me.lblNumNf.TabIndex = 41
        Me.lblNumNf.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMesAno
        '
        Me.lblMesAno.BackColor = System.Drawing.Color.Transparent
        Me.lblMesAno.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMesAno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMesAno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesAno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMesAno.Location = New System.Drawing.Point(60, 57)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMesAno.Size = New System.Drawing.Size(73, 21)
        Me.lblMesAno.TabIndex = 43
        Me.lblMesAno.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDtVecto
        '
        Me.lblDtVecto.BackColor = System.Drawing.Color.Transparent
        Me.lblDtVecto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDtVecto.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDtVecto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDtVecto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDtVecto.Location = New System.Drawing.Point(523, 57)
        Me.lblDtVecto.Name = "lblDtVecto"
        Me.lblDtVecto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDtVecto.Size = New System.Drawing.Size(88, 21)
        Me.lblDtVecto.TabIndex = 58
        Me.lblDtVecto.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblValor
        '
        Me.lblValor.BackColor = System.Drawing.Color.Transparent
        Me.lblValor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblValor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblValor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValor.Location = New System.Drawing.Point(523, 102)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblValor.Size = New System.Drawing.Size(88, 21)
        Me.lblValor.TabIndex = 62
        Me.lblValor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDtPagto
        '
        Me.lblDtPagto.BackColor = System.Drawing.Color.Transparent
        Me.lblDtPagto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDtPagto.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDtPagto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDtPagto.Location = New System.Drawing.Point(523, 80)
        Me.lblDtPagto.Name = "lblDtPagto"
        Me.lblDtPagto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDtPagto.Size = New System.Drawing.Size(88, 21)
        Me.lblDtPagto.TabIndex = 60
        Me.lblDtPagto.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_17
        '
        Me._lblAux_17.AutoSize = True
        Me._lblAux_17.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_17, CType(17, Short))
        Me._lblAux_17.Location = New System.Drawing.Point(9, 84)
        Me._lblAux_17.Name = "_lblAux_17"
        Me._lblAux_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_17.Size = New System.Drawing.Size(59, 13)
        Me._lblAux_17.TabIndex = 45
        Me._lblAux_17.Text = "Situação:"
        '
        '_lblAux_18
        '
        Me._lblAux_18.AutoSize = True
        Me._lblAux_18.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_18, CType(18, Short))
        Me._lblAux_18.Location = New System.Drawing.Point(263, 38)
        Me._lblAux_18.Name = "_lblAux_18"
        Me._lblAux_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_18.Size = New System.Drawing.Size(55, 13)
        Me._lblAux_18.TabIndex = 47
        Me._lblAux_18.Text = "Reaviso:"
        '
        '_lblAux_19
        '
        Me._lblAux_19.AutoSize = True
        Me._lblAux_19.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_19, CType(19, Short))
        Me._lblAux_19.Location = New System.Drawing.Point(263, 61)
        Me._lblAux_19.Name = "_lblAux_19"
        Me._lblAux_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_19.Size = New System.Drawing.Size(42, 13)
        Me._lblAux_19.TabIndex = 49
        Me._lblAux_19.Text = "Prazo:"
        '
        '_lblAux_20
        '
        Me._lblAux_20.AutoSize = True
        Me._lblAux_20.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_20, CType(20, Short))
        Me._lblAux_20.Location = New System.Drawing.Point(9, 38)
        Me._lblAux_20.Name = "_lblAux_20"
        Me._lblAux_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_20.Size = New System.Drawing.Size(47, 13)
        Me._lblAux_20.TabIndex = 40
        Me._lblAux_20.Text = "Fatura:"
        '
        '_lblAux_21
        '
        Me._lblAux_21.AutoSize = True
        Me._lblAux_21.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_21, CType(21, Short))
        Me._lblAux_21.Location = New System.Drawing.Point(9, 61)
        Me._lblAux_21.Name = "_lblAux_21"
        Me._lblAux_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_21.Size = New System.Drawing.Size(61, 13)
        Me._lblAux_21.TabIndex = 42
        Me._lblAux_21.Text = "Mês/Ano:"
        '
        '_lblAux_22
        '
        Me._lblAux_22.AutoSize = True
        Me._lblAux_22.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_22, CType(22, Short))
        Me._lblAux_22.Location = New System.Drawing.Point(448, 61)
        Me._lblAux_22.Name = "_lblAux_22"
        Me._lblAux_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_22.Size = New System.Drawing.Size(77, 13)
        Me._lblAux_22.TabIndex = 57
        Me._lblAux_22.Text = "Vencimento:"
        '
        '_lblAux_23
        '
        Me._lblAux_23.AutoSize = True
        Me._lblAux_23.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_23, CType(23, Short))
        Me._lblAux_23.Location = New System.Drawing.Point(448, 106)
        Me._lblAux_23.Name = "_lblAux_23"
        Me._lblAux_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_23.Size = New System.Drawing.Size(39, 13)
        Me._lblAux_23.TabIndex = 61
        Me._lblAux_23.Text = "Valor:"
        '
        '_lblAux_24
        '
        Me._lblAux_24.AutoSize = True
        Me._lblAux_24.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_24, CType(24, Short))
        Me._lblAux_24.Location = New System.Drawing.Point(448, 84)
        Me._lblAux_24.Name = "_lblAux_24"
        Me._lblAux_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_24.Size = New System.Drawing.Size(75, 13)
        Me._lblAux_24.TabIndex = 59
        Me._lblAux_24.Text = "Pagamento:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_1, CType(1, Short))
        Me._lblAux_1.Location = New System.Drawing.Point(424, 462)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(49, 13)
        Me._lblAux_1.TabIndex = 71
        Me._lblAux_1.Text = "Entrega:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_0, CType(0, Short))
        Me._lblAux_0.Location = New System.Drawing.Point(149, 38)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(72, 13)
        Me._lblAux_0.TabIndex = 2
        Me._lblAux_0.Text = "Identificador:"
        Me._lblAux_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblAux_26
        '
        Me._lblAux_26.AutoSize = True
        Me._lblAux_26.BackColor = System.Drawing.Color.Transparent
        Me._lblAux_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAux.SetIndex(Me._lblAux_26, CType(26, Short))
        Me._lblAux_26.Location = New System.Drawing.Point(5, 9)
        Me._lblAux_26.Name = "_lblAux_26"
        Me._lblAux_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_26.Size = New System.Drawing.Size(93, 13)
        Me._lblAux_26.TabIndex = 0
        Me._lblAux_26.Text = "Código de Barras:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.msfReaviso)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 219)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(615, 99)
        Me.GroupBox1.TabIndex = 78
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Reaviso"
        '
        'msfReaviso
        '
        Me.msfReaviso.Location = New System.Drawing.Point(6, 20)
        Me.msfReaviso.Name = "msfReaviso"
        Me.msfReaviso.OcxState = CType(resources.GetObject("msfReaviso.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msfReaviso.Size = New System.Drawing.Size(603, 73)
        Me.msfReaviso.TabIndex = 0
        '
        'frmConfirmaEntrega
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(626, 486)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdEntregaRota)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmdBuscar)
        Me.Controls.Add(Me.cmdLocalizarUnidadeConsumidora)
        Me.Controls.Add(Me.opbGrupoB)
        Me.Controls.Add(Me.lblRegMin)
        Me.Controls.Add(Me.opbGrupoA)
        Me.Controls.Add(Me.txtZona)
        Me.Controls.Add(Me.txtLivro)
        Me.Controls.Add(Me.txtConta)
        Me.Controls.Add(Me.txtBarra)
        Me.Controls.Add(Me.fmeNavegacao)
        Me.Controls.Add(Me.dtpEntrega)
        Me.Controls.Add(Me._fmeAux_0)
        Me.Controls.Add(Me._fmeAux_1)
        Me.Controls.Add(Me._lblAux_1)
        Me.Controls.Add(Me._lblAux_0)
        Me.Controls.Add(Me._lblAux_26)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfirmaEntrega"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Confirma entrega do reaviso"
        Me.fmeNavegacao.ResumeLayout(False)
        Me._fmeAux_0.ResumeLayout(False)
        Me._fmeAux_0.PerformLayout()
        Me._fmeAux_1.ResumeLayout(False)
        Me._fmeAux_1.PerformLayout()
        CType(Me.fmeAux, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.msfReaviso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents msfReaviso As AxMSFlexGridLib.AxMSFlexGrid
#End Region
End Class
