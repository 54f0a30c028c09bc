Partial Class frmSolServ
	Inherits System.Windows.Forms.Form

	'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.  
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSolServ))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdImprimir = New System.Windows.Forms.Button
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.FrameZLC = New System.Windows.Forms.GroupBox
        Me.cmdLocalizar = New System.Windows.Forms.Button
        Me.cmdFiltrar = New System.Windows.Forms.Button
        Me.opbGrupoA = New System.Windows.Forms.RadioButton
        Me.opbGrupoB = New System.Windows.Forms.RadioButton
        Me.txtZona = New System.Windows.Forms.TextBox
        Me.txtLivro = New System.Windows.Forms.TextBox
        Me.txtConta = New System.Windows.Forms.TextBox
        Me.lblCidade = New System.Windows.Forms.Label
        Me.lblEndereco = New System.Windows.Forms.Label
        Me.lblBairro = New System.Windows.Forms.Label
        Me.lblMorador = New System.Windows.Forms.Label
        Me.LblZonaLivroConta = New System.Windows.Forms.Label
        Me.label50 = New System.Windows.Forms.Label
        Me.label52 = New System.Windows.Forms.Label
        Me.label51 = New System.Windows.Forms.Label
        Me.label53 = New System.Windows.Forms.Label
        Me.FrameDivida = New System.Windows.Forms.GroupBox
        Me.gridDivida = New AxMSFlexGridLib.AxMSFlexGrid
        Me.txtDivTot = New System.Windows.Forms.TextBox
        Me.LblTotal = New System.Windows.Forms.Label
        Me.FrameSol = New System.Windows.Forms.GroupBox
        Me.txtDDDCel = New System.Windows.Forms.TextBox
        Me.txtCelular = New System.Windows.Forms.TextBox
        Me.txtDDDTel = New System.Windows.Forms.TextBox
        Me.txtRg = New System.Windows.Forms.TextBox
        Me.txtNomeSol = New System.Windows.Forms.TextBox
        Me.txtCpfCgc = New System.Windows.Forms.TextBox
        Me.txtTel = New System.Windows.Forms.TextBox
        Me.lblCel = New System.Windows.Forms.Label
        Me.lblRg = New System.Windows.Forms.Label
        Me.LblNome = New System.Windows.Forms.Label
        Me.lblCpf = New System.Windows.Forms.Label
        Me.LblTEL = New System.Windows.Forms.Label
        Me.FrameConsulta = New System.Windows.Forms.GroupBox
        Me.chkSolucionados = New System.Windows.Forms.CheckBox
        Me.gridAndamento = New AxMSFlexGridLib.AxMSFlexGrid
        Me.cbtReg = New System.Windows.Forms.Button
        Me.FrameServico = New System.Windows.Forms.GroupBox
        Me.cmbTpLigacao = New System.Windows.Forms.ComboBox
        Me.cmbPadrao = New System.Windows.Forms.ComboBox
        Me.txtValor = New System.Windows.Forms.TextBox
        Me.cmbExecutor = New System.Windows.Forms.ComboBox
        Me.cmbServDescri = New System.Windows.Forms.ComboBox
        Me.txtDataSol = New System.Windows.Forms.TextBox
        Me.txtHoraSol = New System.Windows.Forms.TextBox
        Me.cmbRegiao = New System.Windows.Forms.ComboBox
        Me.cmbSolicit = New System.Windows.Forms.ComboBox
        Me.cmbPriori = New System.Windows.Forms.ComboBox
        Me.txtDescrServ = New System.Windows.Forms.TextBox
        Me.txtPontoRefer = New System.Windows.Forms.TextBox
        Me.lblTipoLigacao = New System.Windows.Forms.Label
        Me.lblPadrao = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LblExecutor = New System.Windows.Forms.Label
        Me.LblHora = New System.Windows.Forms.Label
        Me.LblDataSolicitacao = New System.Windows.Forms.Label
        Me.LblRegiao = New System.Windows.Forms.Label
        Me.LblFeitoPor = New System.Windows.Forms.Label
        Me.LblPrioridade = New System.Windows.Forms.Label
        Me.LblDescServico = New System.Windows.Forms.Label
        Me.LblPontoReferencia = New System.Windows.Forms.Label
        Me.LblServico = New System.Windows.Forms.Label
        Me.FrameZLC.SuspendLayout()
        Me.FrameDivida.SuspendLayout()
        CType(Me.gridDivida, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrameSol.SuspendLayout()
        Me.FrameConsulta.SuspendLayout()
        CType(Me.gridAndamento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrameServico.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Location = New System.Drawing.Point(432, 504)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 25)
        Me.cmdImprimir.TabIndex = 61
        Me.cmdImprimir.Text = "&Imprimir"
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Location = New System.Drawing.Point(640, 504)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 25)
        Me.cmdFechar.TabIndex = 63
        Me.cmdFechar.Text = "Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'FrameZLC
        '
        Me.FrameZLC.BackColor = System.Drawing.SystemColors.Control
        Me.FrameZLC.Controls.Add(Me.cmdLocalizar)
        Me.FrameZLC.Controls.Add(Me.cmdFiltrar)
        Me.FrameZLC.Controls.Add(Me.opbGrupoA)
        Me.FrameZLC.Controls.Add(Me.opbGrupoB)
        Me.FrameZLC.Controls.Add(Me.txtZona)
        Me.FrameZLC.Controls.Add(Me.txtLivro)
        Me.FrameZLC.Controls.Add(Me.txtConta)
        Me.FrameZLC.Controls.Add(Me.lblCidade)
        Me.FrameZLC.Controls.Add(Me.lblEndereco)
        Me.FrameZLC.Controls.Add(Me.lblBairro)
        Me.FrameZLC.Controls.Add(Me.lblMorador)
        Me.FrameZLC.Controls.Add(Me.LblZonaLivroConta)
        Me.FrameZLC.Controls.Add(Me.label50)
        Me.FrameZLC.Controls.Add(Me.label52)
        Me.FrameZLC.Controls.Add(Me.label51)
        Me.FrameZLC.Controls.Add(Me.label53)
        Me.FrameZLC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameZLC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameZLC.Location = New System.Drawing.Point(8, 8)
        Me.FrameZLC.Name = "FrameZLC"
        Me.FrameZLC.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameZLC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameZLC.Size = New System.Drawing.Size(385, 137)
        Me.FrameZLC.TabIndex = 0
        Me.FrameZLC.TabStop = False
        Me.FrameZLC.Text = "Consumidor"
        '
        'cmdLocalizar
        '
        Me.cmdLocalizar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizar.Location = New System.Drawing.Point(282, 24)
        Me.cmdLocalizar.Name = "cmdLocalizar"
        Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizar.Size = New System.Drawing.Size(28, 21)
        Me.cmdLocalizar.TabIndex = 64
        Me.cmdLocalizar.Text = "..."
        Me.cmdLocalizar.UseVisualStyleBackColor = False
        '
        'cmdFiltrar
        '
        Me.cmdFiltrar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFiltrar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFiltrar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFiltrar.Location = New System.Drawing.Point(321, 22)
        Me.cmdFiltrar.Name = "cmdFiltrar"
        Me.cmdFiltrar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFiltrar.Size = New System.Drawing.Size(61, 25)
        Me.cmdFiltrar.TabIndex = 7
        Me.cmdFiltrar.Text = "Filtrar"
        Me.cmdFiltrar.UseVisualStyleBackColor = False
        '
        'opbGrupoA
        '
        Me.opbGrupoA.BackColor = System.Drawing.SystemColors.Control
        Me.opbGrupoA.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbGrupoA.Enabled = False
        Me.opbGrupoA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbGrupoA.Location = New System.Drawing.Point(5, 25)
        Me.opbGrupoA.Name = "opbGrupoA"
        Me.opbGrupoA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoA.Size = New System.Drawing.Size(70, 17)
        Me.opbGrupoA.TabIndex = 1
        Me.opbGrupoA.TabStop = True
        Me.opbGrupoA.Text = "Grupo A"
        Me.opbGrupoA.UseVisualStyleBackColor = False
        '
        'opbGrupoB
        '
        Me.opbGrupoB.BackColor = System.Drawing.SystemColors.Control
        Me.opbGrupoB.Cursor = System.Windows.Forms.Cursors.Default
        Me.opbGrupoB.Enabled = False
        Me.opbGrupoB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opbGrupoB.Location = New System.Drawing.Point(80, 25)
        Me.opbGrupoB.Name = "opbGrupoB"
        Me.opbGrupoB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opbGrupoB.Size = New System.Drawing.Size(69, 17)
        Me.opbGrupoB.TabIndex = 2
        Me.opbGrupoB.TabStop = True
        Me.opbGrupoB.Text = "Grupo B"
        Me.opbGrupoB.UseVisualStyleBackColor = False
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Control
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(151, 24)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.ReadOnly = True
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(34, 21)
        Me.txtZona.TabIndex = 4
        Me.txtZona.TabStop = False
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Control
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(193, 24)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.ReadOnly = True
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(28, 21)
        Me.txtLivro.TabIndex = 5
        Me.txtLivro.TabStop = False
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Control
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(227, 24)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.ReadOnly = True
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(54, 21)
        Me.txtConta.TabIndex = 6
        Me.txtConta.TabStop = False
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCidade
        '
        Me.lblCidade.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.lblCidade.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCidade.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCidade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCidade.Location = New System.Drawing.Point(240, 104)
        Me.lblCidade.Name = "lblCidade"
        Me.lblCidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCidade.Size = New System.Drawing.Size(137, 21)
        Me.lblCidade.TabIndex = 15
        '
        'lblEndereco
        '
        Me.lblEndereco.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.lblEndereco.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEndereco.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEndereco.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndereco.Location = New System.Drawing.Point(8, 104)
        Me.lblEndereco.Name = "lblEndereco"
        Me.lblEndereco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEndereco.Size = New System.Drawing.Size(225, 21)
        Me.lblEndereco.TabIndex = 14
        '
        'lblBairro
        '
        Me.lblBairro.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.lblBairro.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBairro.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBairro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBairro.Location = New System.Drawing.Point(240, 64)
        Me.lblBairro.Name = "lblBairro"
        Me.lblBairro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBairro.Size = New System.Drawing.Size(137, 21)
        Me.lblBairro.TabIndex = 11
        '
        'lblMorador
        '
        Me.lblMorador.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.lblMorador.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMorador.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMorador.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMorador.Location = New System.Drawing.Point(8, 64)
        Me.lblMorador.Name = "lblMorador"
        Me.lblMorador.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMorador.Size = New System.Drawing.Size(225, 21)
        Me.lblMorador.TabIndex = 10
        '
        'LblZonaLivroConta
        '
        Me.LblZonaLivroConta.AutoSize = True
        Me.LblZonaLivroConta.BackColor = System.Drawing.SystemColors.Control
        Me.LblZonaLivroConta.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblZonaLivroConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LblZonaLivroConta.Location = New System.Drawing.Point(165, 9)
        Me.LblZonaLivroConta.Name = "LblZonaLivroConta"
        Me.LblZonaLivroConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblZonaLivroConta.Size = New System.Drawing.Size(108, 13)
        Me.LblZonaLivroConta.TabIndex = 3
        Me.LblZonaLivroConta.Text = "Zona/Livro/Conta"
        '
        'label50
        '
        Me.label50.AutoSize = True
        Me.label50.BackColor = System.Drawing.SystemColors.Control
        Me.label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.label50.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label50.Location = New System.Drawing.Point(8, 48)
        Me.label50.Name = "label50"
        Me.label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label50.Size = New System.Drawing.Size(55, 13)
        Me.label50.TabIndex = 8
        Me.label50.Text = "Morador"
        '
        'label52
        '
        Me.label52.AutoSize = True
        Me.label52.BackColor = System.Drawing.SystemColors.Control
        Me.label52.Cursor = System.Windows.Forms.Cursors.Default
        Me.label52.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label52.Location = New System.Drawing.Point(8, 88)
        Me.label52.Name = "label52"
        Me.label52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label52.Size = New System.Drawing.Size(59, 13)
        Me.label52.TabIndex = 12
        Me.label52.Text = "Endereço"
        '
        'label51
        '
        Me.label51.AutoSize = True
        Me.label51.BackColor = System.Drawing.SystemColors.Control
        Me.label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.label51.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label51.Location = New System.Drawing.Point(240, 48)
        Me.label51.Name = "label51"
        Me.label51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label51.Size = New System.Drawing.Size(41, 13)
        Me.label51.TabIndex = 9
        Me.label51.Text = "Bairro"
        '
        'label53
        '
        Me.label53.AutoSize = True
        Me.label53.BackColor = System.Drawing.SystemColors.Control
        Me.label53.Cursor = System.Windows.Forms.Cursors.Default
        Me.label53.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label53.Location = New System.Drawing.Point(240, 88)
        Me.label53.Name = "label53"
        Me.label53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label53.Size = New System.Drawing.Size(45, 13)
        Me.label53.TabIndex = 13
        Me.label53.Text = "Cidade"
        '
        'FrameDivida
        '
        Me.FrameDivida.BackColor = System.Drawing.SystemColors.Control
        Me.FrameDivida.Controls.Add(Me.gridDivida)
        Me.FrameDivida.Controls.Add(Me.txtDivTot)
        Me.FrameDivida.Controls.Add(Me.LblTotal)
        Me.FrameDivida.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameDivida.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameDivida.Location = New System.Drawing.Point(8, 280)
        Me.FrameDivida.Name = "FrameDivida"
        Me.FrameDivida.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameDivida.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameDivida.Size = New System.Drawing.Size(729, 113)
        Me.FrameDivida.TabIndex = 54
        Me.FrameDivida.TabStop = False
        Me.FrameDivida.Text = "Dívida Ativa"
        '
        'gridDivida
        '
        Me.gridDivida.Location = New System.Drawing.Point(8, 16)
        Me.gridDivida.Name = "gridDivida"
        Me.gridDivida.OcxState = CType(resources.GetObject("gridDivida.OcxState"), System.Windows.Forms.AxHost.State)
        Me.gridDivida.Size = New System.Drawing.Size(713, 65)
        Me.gridDivida.TabIndex = 55
        '
        'txtDivTot
        '
        Me.txtDivTot.AcceptsReturn = True
        Me.txtDivTot.BackColor = System.Drawing.SystemColors.Menu
        Me.txtDivTot.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDivTot.Enabled = False
        Me.txtDivTot.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDivTot.Location = New System.Drawing.Point(656, 88)
        Me.txtDivTot.MaxLength = 0
        Me.txtDivTot.Name = "txtDivTot"
        Me.txtDivTot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDivTot.Size = New System.Drawing.Size(65, 21)
        Me.txtDivTot.TabIndex = 57
        Me.txtDivTot.TabStop = False
        Me.txtDivTot.Text = "0,00"
        Me.txtDivTot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblTotal
        '
        Me.LblTotal.AutoSize = True
        Me.LblTotal.BackColor = System.Drawing.SystemColors.Control
        Me.LblTotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblTotal.Location = New System.Drawing.Point(592, 91)
        Me.LblTotal.Name = "LblTotal"
        Me.LblTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTotal.Size = New System.Drawing.Size(67, 13)
        Me.LblTotal.TabIndex = 56
        Me.LblTotal.Text = "Total (R$):"
        '
        'FrameSol
        '
        Me.FrameSol.BackColor = System.Drawing.SystemColors.Control
        Me.FrameSol.Controls.Add(Me.txtDDDCel)
        Me.FrameSol.Controls.Add(Me.txtCelular)
        Me.FrameSol.Controls.Add(Me.txtDDDTel)
        Me.FrameSol.Controls.Add(Me.txtRg)
        Me.FrameSol.Controls.Add(Me.txtNomeSol)
        Me.FrameSol.Controls.Add(Me.txtCpfCgc)
        Me.FrameSol.Controls.Add(Me.txtTel)
        Me.FrameSol.Controls.Add(Me.lblCel)
        Me.FrameSol.Controls.Add(Me.lblRg)
        Me.FrameSol.Controls.Add(Me.LblNome)
        Me.FrameSol.Controls.Add(Me.lblCpf)
        Me.FrameSol.Controls.Add(Me.LblTEL)
        Me.FrameSol.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameSol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FrameSol.Location = New System.Drawing.Point(8, 144)
        Me.FrameSol.Name = "FrameSol"
        Me.FrameSol.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameSol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameSol.Size = New System.Drawing.Size(385, 129)
        Me.FrameSol.TabIndex = 16
        Me.FrameSol.TabStop = False
        Me.FrameSol.Text = "Solicitante"
        '
        'txtDDDCel
        '
        Me.txtDDDCel.AcceptsReturn = True
        Me.txtDDDCel.BackColor = System.Drawing.SystemColors.Window
        Me.txtDDDCel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDDDCel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDDDCel.Location = New System.Drawing.Point(240, 64)
        Me.txtDDDCel.MaxLength = 0
        Me.txtDDDCel.Name = "txtDDDCel"
        Me.txtDDDCel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDDDCel.Size = New System.Drawing.Size(33, 21)
        Me.txtDDDCel.TabIndex = 27
        Me.txtDDDCel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCelular
        '
        Me.txtCelular.AcceptsReturn = True
        Me.txtCelular.BackColor = System.Drawing.SystemColors.Window
        Me.txtCelular.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCelular.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCelular.Location = New System.Drawing.Point(280, 64)
        Me.txtCelular.MaxLength = 14
        Me.txtCelular.Name = "txtCelular"
        Me.txtCelular.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCelular.Size = New System.Drawing.Size(97, 21)
        Me.txtCelular.TabIndex = 28
        '
        'txtDDDTel
        '
        Me.txtDDDTel.AcceptsReturn = True
        Me.txtDDDTel.BackColor = System.Drawing.SystemColors.Window
        Me.txtDDDTel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDDDTel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDDDTel.Location = New System.Drawing.Point(64, 64)
        Me.txtDDDTel.MaxLength = 0
        Me.txtDDDTel.Name = "txtDDDTel"
        Me.txtDDDTel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDDDTel.Size = New System.Drawing.Size(33, 21)
        Me.txtDDDTel.TabIndex = 24
        Me.txtDDDTel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRg
        '
        Me.txtRg.AcceptsReturn = True
        Me.txtRg.BackColor = System.Drawing.SystemColors.Window
        Me.txtRg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRg.Location = New System.Drawing.Point(240, 40)
        Me.txtRg.MaxLength = 0
        Me.txtRg.Name = "txtRg"
        Me.txtRg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRg.Size = New System.Drawing.Size(137, 21)
        Me.txtRg.TabIndex = 22
        '
        'txtNomeSol
        '
        Me.txtNomeSol.AcceptsReturn = True
        Me.txtNomeSol.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeSol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomeSol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomeSol.Location = New System.Drawing.Point(64, 16)
        Me.txtNomeSol.MaxLength = 0
        Me.txtNomeSol.Name = "txtNomeSol"
        Me.txtNomeSol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomeSol.Size = New System.Drawing.Size(313, 21)
        Me.txtNomeSol.TabIndex = 18
        '
        'txtCpfCgc
        '
        Me.txtCpfCgc.AcceptsReturn = True
        Me.txtCpfCgc.BackColor = System.Drawing.SystemColors.Window
        Me.txtCpfCgc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCpfCgc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCpfCgc.Location = New System.Drawing.Point(64, 40)
        Me.txtCpfCgc.MaxLength = 0
        Me.txtCpfCgc.Name = "txtCpfCgc"
        Me.txtCpfCgc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCpfCgc.Size = New System.Drawing.Size(137, 21)
        Me.txtCpfCgc.TabIndex = 20
        '
        'txtTel
        '
        Me.txtTel.AcceptsReturn = True
        Me.txtTel.BackColor = System.Drawing.SystemColors.Window
        Me.txtTel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTel.Location = New System.Drawing.Point(104, 64)
        Me.txtTel.MaxLength = 14
        Me.txtTel.Name = "txtTel"
        Me.txtTel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTel.Size = New System.Drawing.Size(97, 21)
        Me.txtTel.TabIndex = 25
        '
        'lblCel
        '
        Me.lblCel.AutoSize = True
        Me.lblCel.BackColor = System.Drawing.SystemColors.Control
        Me.lblCel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCel.Location = New System.Drawing.Point(216, 67)
        Me.lblCel.Name = "lblCel"
        Me.lblCel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCel.Size = New System.Drawing.Size(27, 13)
        Me.lblCel.TabIndex = 26
        Me.lblCel.Text = "Cel:"
        '
        'lblRg
        '
        Me.lblRg.AutoSize = True
        Me.lblRg.BackColor = System.Drawing.SystemColors.Control
        Me.lblRg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRg.Location = New System.Drawing.Point(216, 43)
        Me.lblRg.Name = "lblRg"
        Me.lblRg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRg.Size = New System.Drawing.Size(26, 13)
        Me.lblRg.TabIndex = 21
        Me.lblRg.Text = "RG:"
        '
        'LblNome
        '
        Me.LblNome.AutoSize = True
        Me.LblNome.BackColor = System.Drawing.SystemColors.Control
        Me.LblNome.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblNome.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblNome.Location = New System.Drawing.Point(8, 20)
        Me.LblNome.Name = "LblNome"
        Me.LblNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblNome.Size = New System.Drawing.Size(42, 13)
        Me.LblNome.TabIndex = 17
        Me.LblNome.Text = "Nome:"
        '
        'lblCpf
        '
        Me.lblCpf.AutoSize = True
        Me.lblCpf.BackColor = System.Drawing.SystemColors.Control
        Me.lblCpf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCpf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCpf.Location = New System.Drawing.Point(8, 44)
        Me.lblCpf.Name = "lblCpf"
        Me.lblCpf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCpf.Size = New System.Drawing.Size(58, 13)
        Me.lblCpf.TabIndex = 19
        Me.lblCpf.Text = "CPF/CGC:"
        '
        'LblTEL
        '
        Me.LblTEL.AutoSize = True
        Me.LblTEL.BackColor = System.Drawing.SystemColors.Control
        Me.LblTEL.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTEL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblTEL.Location = New System.Drawing.Point(8, 68)
        Me.LblTEL.Name = "LblTEL"
        Me.LblTEL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTEL.Size = New System.Drawing.Size(37, 13)
        Me.LblTEL.TabIndex = 23
        Me.LblTEL.Text = "Fone:"
        '
        'FrameConsulta
        '
        Me.FrameConsulta.BackColor = System.Drawing.SystemColors.Control
        Me.FrameConsulta.Controls.Add(Me.chkSolucionados)
        Me.FrameConsulta.Controls.Add(Me.gridAndamento)
        Me.FrameConsulta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameConsulta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FrameConsulta.Location = New System.Drawing.Point(8, 400)
        Me.FrameConsulta.Name = "FrameConsulta"
        Me.FrameConsulta.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameConsulta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameConsulta.Size = New System.Drawing.Size(729, 89)
        Me.FrameConsulta.TabIndex = 58
        Me.FrameConsulta.TabStop = False
        Me.FrameConsulta.Text = "Serviços Solicitados em Andamento"
        '
        'chkSolucionados
        '
        Me.chkSolucionados.BackColor = System.Drawing.SystemColors.Control
        Me.chkSolucionados.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSolucionados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSolucionados.Location = New System.Drawing.Point(608, 56)
        Me.chkSolucionados.Name = "chkSolucionados"
        Me.chkSolucionados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSolucionados.Size = New System.Drawing.Size(105, 17)
        Me.chkSolucionados.TabIndex = 60
        Me.chkSolucionados.Text = "Ver solucionados"
        Me.chkSolucionados.UseVisualStyleBackColor = False
        Me.chkSolucionados.Visible = False
        '
        'gridAndamento
        '
        Me.gridAndamento.Location = New System.Drawing.Point(8, 16)
        Me.gridAndamento.Name = "gridAndamento"
        Me.gridAndamento.OcxState = CType(resources.GetObject("gridAndamento.OcxState"), System.Windows.Forms.AxHost.State)
        Me.gridAndamento.Size = New System.Drawing.Size(713, 65)
        Me.gridAndamento.TabIndex = 59
        '
        'cbtReg
        '
        Me.cbtReg.BackColor = System.Drawing.SystemColors.Control
        Me.cbtReg.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbtReg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cbtReg.Location = New System.Drawing.Point(536, 504)
        Me.cbtReg.Name = "cbtReg"
        Me.cbtReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbtReg.Size = New System.Drawing.Size(73, 25)
        Me.cbtReg.TabIndex = 62
        Me.cbtReg.Text = "&Gravar"
        Me.cbtReg.UseVisualStyleBackColor = False
        '
        'FrameServico
        '
        Me.FrameServico.BackColor = System.Drawing.SystemColors.Control
        Me.FrameServico.Controls.Add(Me.cmbTpLigacao)
        Me.FrameServico.Controls.Add(Me.cmbPadrao)
        Me.FrameServico.Controls.Add(Me.txtValor)
        Me.FrameServico.Controls.Add(Me.cmbExecutor)
        Me.FrameServico.Controls.Add(Me.cmbServDescri)
        Me.FrameServico.Controls.Add(Me.txtDataSol)
        Me.FrameServico.Controls.Add(Me.txtHoraSol)
        Me.FrameServico.Controls.Add(Me.cmbRegiao)
        Me.FrameServico.Controls.Add(Me.cmbSolicit)
        Me.FrameServico.Controls.Add(Me.cmbPriori)
        Me.FrameServico.Controls.Add(Me.txtDescrServ)
        Me.FrameServico.Controls.Add(Me.txtPontoRefer)
        Me.FrameServico.Controls.Add(Me.lblTipoLigacao)
        Me.FrameServico.Controls.Add(Me.lblPadrao)
        Me.FrameServico.Controls.Add(Me.Label1)
        Me.FrameServico.Controls.Add(Me.LblExecutor)
        Me.FrameServico.Controls.Add(Me.LblHora)
        Me.FrameServico.Controls.Add(Me.LblDataSolicitacao)
        Me.FrameServico.Controls.Add(Me.LblRegiao)
        Me.FrameServico.Controls.Add(Me.LblFeitoPor)
        Me.FrameServico.Controls.Add(Me.LblPrioridade)
        Me.FrameServico.Controls.Add(Me.LblDescServico)
        Me.FrameServico.Controls.Add(Me.LblPontoReferencia)
        Me.FrameServico.Controls.Add(Me.LblServico)
        Me.FrameServico.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrameServico.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FrameServico.Location = New System.Drawing.Point(400, 8)
        Me.FrameServico.Name = "FrameServico"
        Me.FrameServico.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameServico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameServico.Size = New System.Drawing.Size(337, 265)
        Me.FrameServico.TabIndex = 29
        Me.FrameServico.TabStop = False
        Me.FrameServico.Text = "Serviços"
        '
        'cmbTpLigacao
        '
        Me.cmbTpLigacao.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTpLigacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTpLigacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTpLigacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTpLigacao.Location = New System.Drawing.Point(192, 232)
        Me.cmbTpLigacao.Name = "cmbTpLigacao"
        Me.cmbTpLigacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTpLigacao.Size = New System.Drawing.Size(137, 21)
        Me.cmbTpLigacao.TabIndex = 53
        '
        'cmbPadrao
        '
        Me.cmbPadrao.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPadrao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPadrao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPadrao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPadrao.Location = New System.Drawing.Point(8, 232)
        Me.cmbPadrao.Name = "cmbPadrao"
        Me.cmbPadrao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPadrao.Size = New System.Drawing.Size(97, 21)
        Me.cmbPadrao.TabIndex = 52
        '
        'txtValor
        '
        Me.txtValor.AcceptsReturn = True
        Me.txtValor.BackColor = System.Drawing.SystemColors.Window
        Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.Location = New System.Drawing.Point(264, 72)
        Me.txtValor.MaxLength = 100
        Me.txtValor.Name = "txtValor"
        Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValor.Size = New System.Drawing.Size(65, 21)
        Me.txtValor.TabIndex = 39
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbExecutor
        '
        Me.cmbExecutor.BackColor = System.Drawing.SystemColors.Window
        Me.cmbExecutor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbExecutor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExecutor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbExecutor.Location = New System.Drawing.Point(168, 32)
        Me.cmbExecutor.Name = "cmbExecutor"
        Me.cmbExecutor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbExecutor.Size = New System.Drawing.Size(161, 21)
        Me.cmbExecutor.TabIndex = 35
        '
        'cmbServDescri
        '
        Me.cmbServDescri.BackColor = System.Drawing.SystemColors.Window
        Me.cmbServDescri.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbServDescri.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServDescri.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbServDescri.Location = New System.Drawing.Point(8, 72)
        Me.cmbServDescri.Name = "cmbServDescri"
        Me.cmbServDescri.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbServDescri.Size = New System.Drawing.Size(249, 21)
        Me.cmbServDescri.TabIndex = 38
        '
        'txtDataSol
        '
        Me.txtDataSol.AcceptsReturn = True
        Me.txtDataSol.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataSol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataSol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataSol.Location = New System.Drawing.Point(8, 32)
        Me.txtDataSol.MaxLength = 0
        Me.txtDataSol.Name = "txtDataSol"
        Me.txtDataSol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataSol.Size = New System.Drawing.Size(81, 21)
        Me.txtDataSol.TabIndex = 33
        Me.txtDataSol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHoraSol
        '
        Me.txtHoraSol.AcceptsReturn = True
        Me.txtHoraSol.BackColor = System.Drawing.SystemColors.Window
        Me.txtHoraSol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHoraSol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHoraSol.Location = New System.Drawing.Point(104, 32)
        Me.txtHoraSol.MaxLength = 0
        Me.txtHoraSol.Name = "txtHoraSol"
        Me.txtHoraSol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHoraSol.Size = New System.Drawing.Size(49, 21)
        Me.txtHoraSol.TabIndex = 34
        Me.txtHoraSol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbRegiao
        '
        Me.cmbRegiao.BackColor = System.Drawing.SystemColors.Window
        Me.cmbRegiao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbRegiao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegiao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbRegiao.Location = New System.Drawing.Point(248, 192)
        Me.cmbRegiao.Name = "cmbRegiao"
        Me.cmbRegiao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbRegiao.Size = New System.Drawing.Size(81, 21)
        Me.cmbRegiao.TabIndex = 49
        '
        'cmbSolicit
        '
        Me.cmbSolicit.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSolicit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSolicit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSolicit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSolicit.Location = New System.Drawing.Point(96, 192)
        Me.cmbSolicit.Name = "cmbSolicit"
        Me.cmbSolicit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSolicit.Size = New System.Drawing.Size(145, 21)
        Me.cmbSolicit.TabIndex = 48
        '
        'cmbPriori
        '
        Me.cmbPriori.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPriori.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPriori.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPriori.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPriori.Location = New System.Drawing.Point(8, 192)
        Me.cmbPriori.Name = "cmbPriori"
        Me.cmbPriori.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPriori.Size = New System.Drawing.Size(81, 21)
        Me.cmbPriori.TabIndex = 47
        '
        'txtDescrServ
        '
        Me.txtDescrServ.AcceptsReturn = True
        Me.txtDescrServ.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescrServ.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescrServ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescrServ.Location = New System.Drawing.Point(8, 112)
        Me.txtDescrServ.MaxLength = 100
        Me.txtDescrServ.Name = "txtDescrServ"
        Me.txtDescrServ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescrServ.Size = New System.Drawing.Size(321, 21)
        Me.txtDescrServ.TabIndex = 41
        '
        'txtPontoRefer
        '
        Me.txtPontoRefer.AcceptsReturn = True
        Me.txtPontoRefer.BackColor = System.Drawing.SystemColors.Window
        Me.txtPontoRefer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPontoRefer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPontoRefer.Location = New System.Drawing.Point(8, 152)
        Me.txtPontoRefer.MaxLength = 100
        Me.txtPontoRefer.Name = "txtPontoRefer"
        Me.txtPontoRefer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPontoRefer.Size = New System.Drawing.Size(321, 21)
        Me.txtPontoRefer.TabIndex = 43
        '
        'lblTipoLigacao
        '
        Me.lblTipoLigacao.AutoSize = True
        Me.lblTipoLigacao.BackColor = System.Drawing.SystemColors.Control
        Me.lblTipoLigacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTipoLigacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTipoLigacao.Location = New System.Drawing.Point(192, 216)
        Me.lblTipoLigacao.Name = "lblTipoLigacao"
        Me.lblTipoLigacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTipoLigacao.Size = New System.Drawing.Size(80, 13)
        Me.lblTipoLigacao.TabIndex = 51
        Me.lblTipoLigacao.Text = "Tipo Ligação:"
        '
        'lblPadrao
        '
        Me.lblPadrao.AutoSize = True
        Me.lblPadrao.BackColor = System.Drawing.SystemColors.Control
        Me.lblPadrao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPadrao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPadrao.Location = New System.Drawing.Point(8, 216)
        Me.lblPadrao.Name = "lblPadrao"
        Me.lblPadrao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPadrao.Size = New System.Drawing.Size(50, 13)
        Me.lblPadrao.TabIndex = 50
        Me.lblPadrao.Text = "Padrão:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(272, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "Valor (R$):"
        '
        'LblExecutor
        '
        Me.LblExecutor.AutoSize = True
        Me.LblExecutor.BackColor = System.Drawing.SystemColors.Control
        Me.LblExecutor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblExecutor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblExecutor.Location = New System.Drawing.Point(168, 16)
        Me.LblExecutor.Name = "LblExecutor"
        Me.LblExecutor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblExecutor.Size = New System.Drawing.Size(60, 13)
        Me.LblExecutor.TabIndex = 32
        Me.LblExecutor.Text = "Executor:"
        '
        'LblHora
        '
        Me.LblHora.AutoSize = True
        Me.LblHora.BackColor = System.Drawing.SystemColors.Control
        Me.LblHora.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblHora.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblHora.Location = New System.Drawing.Point(104, 16)
        Me.LblHora.Name = "LblHora"
        Me.LblHora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblHora.Size = New System.Drawing.Size(37, 13)
        Me.LblHora.TabIndex = 31
        Me.LblHora.Text = "Hora:"
        '
        'LblDataSolicitacao
        '
        Me.LblDataSolicitacao.AutoSize = True
        Me.LblDataSolicitacao.BackColor = System.Drawing.SystemColors.Control
        Me.LblDataSolicitacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblDataSolicitacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblDataSolicitacao.Location = New System.Drawing.Point(8, 16)
        Me.LblDataSolicitacao.Name = "LblDataSolicitacao"
        Me.LblDataSolicitacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblDataSolicitacao.Size = New System.Drawing.Size(101, 13)
        Me.LblDataSolicitacao.TabIndex = 30
        Me.LblDataSolicitacao.Text = "Data Solicitação:"
        '
        'LblRegiao
        '
        Me.LblRegiao.AutoSize = True
        Me.LblRegiao.BackColor = System.Drawing.SystemColors.Control
        Me.LblRegiao.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblRegiao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblRegiao.Location = New System.Drawing.Point(248, 176)
        Me.LblRegiao.Name = "LblRegiao"
        Me.LblRegiao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblRegiao.Size = New System.Drawing.Size(49, 13)
        Me.LblRegiao.TabIndex = 46
        Me.LblRegiao.Text = "Região:"
        '
        'LblFeitoPor
        '
        Me.LblFeitoPor.AutoSize = True
        Me.LblFeitoPor.BackColor = System.Drawing.SystemColors.Control
        Me.LblFeitoPor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblFeitoPor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblFeitoPor.Location = New System.Drawing.Point(96, 176)
        Me.LblFeitoPor.Name = "LblFeitoPor"
        Me.LblFeitoPor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblFeitoPor.Size = New System.Drawing.Size(60, 13)
        Me.LblFeitoPor.TabIndex = 45
        Me.LblFeitoPor.Text = "Feito por:"
        '
        'LblPrioridade
        '
        Me.LblPrioridade.AutoSize = True
        Me.LblPrioridade.BackColor = System.Drawing.SystemColors.Control
        Me.LblPrioridade.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblPrioridade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblPrioridade.Location = New System.Drawing.Point(8, 176)
        Me.LblPrioridade.Name = "LblPrioridade"
        Me.LblPrioridade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblPrioridade.Size = New System.Drawing.Size(65, 13)
        Me.LblPrioridade.TabIndex = 44
        Me.LblPrioridade.Text = "Prioridade"
        '
        'LblDescServico
        '
        Me.LblDescServico.AutoSize = True
        Me.LblDescServico.BackColor = System.Drawing.SystemColors.Control
        Me.LblDescServico.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblDescServico.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblDescServico.Location = New System.Drawing.Point(8, 96)
        Me.LblDescServico.Name = "LblDescServico"
        Me.LblDescServico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblDescServico.Size = New System.Drawing.Size(127, 13)
        Me.LblDescServico.TabIndex = 40
        Me.LblDescServico.Text = "Descrição do Serviço:"
        '
        'LblPontoReferencia
        '
        Me.LblPontoReferencia.AutoSize = True
        Me.LblPontoReferencia.BackColor = System.Drawing.SystemColors.Control
        Me.LblPontoReferencia.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblPontoReferencia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblPontoReferencia.Location = New System.Drawing.Point(8, 136)
        Me.LblPontoReferencia.Name = "LblPontoReferencia"
        Me.LblPontoReferencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblPontoReferencia.Size = New System.Drawing.Size(124, 13)
        Me.LblPontoReferencia.TabIndex = 42
        Me.LblPontoReferencia.Text = "Ponto de Referência:"
        '
        'LblServico
        '
        Me.LblServico.AutoSize = True
        Me.LblServico.BackColor = System.Drawing.SystemColors.Control
        Me.LblServico.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblServico.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblServico.Location = New System.Drawing.Point(8, 56)
        Me.LblServico.Name = "LblServico"
        Me.LblServico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblServico.Size = New System.Drawing.Size(49, 13)
        Me.LblServico.TabIndex = 36
        Me.LblServico.Text = "Serviço"
        '
        'frmSolServ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(745, 537)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.FrameZLC)
        Me.Controls.Add(Me.FrameDivida)
        Me.Controls.Add(Me.FrameSol)
        Me.Controls.Add(Me.FrameConsulta)
        Me.Controls.Add(Me.cbtReg)
        Me.Controls.Add(Me.FrameServico)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(81, 122)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSolServ"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Solicitação de Serviços"
        Me.FrameZLC.ResumeLayout(False)
        Me.FrameZLC.PerformLayout()
        Me.FrameDivida.ResumeLayout(False)
        Me.FrameDivida.PerformLayout()
        CType(Me.gridDivida, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrameSol.ResumeLayout(False)
        Me.FrameSol.PerformLayout()
        Me.FrameConsulta.ResumeLayout(False)
        CType(Me.gridAndamento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrameServico.ResumeLayout(False)
        Me.FrameServico.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
