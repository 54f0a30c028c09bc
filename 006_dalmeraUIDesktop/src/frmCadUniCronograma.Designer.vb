<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadUniCronograma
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
	Public WithEvents cmdNovo As System.Windows.Forms.Button
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents cmdExcluir As System.Windows.Forms.Button
	Public WithEvents cmdLocalizar As System.Windows.Forms.Button
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadUniCronograma))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdNovo = New System.Windows.Forms.Button
        Me.cmdSalvar = New System.Windows.Forms.Button
        Me.cmdExcluir = New System.Windows.Forms.Button
        Me.cmdLocalizar = New System.Windows.Forms.Button
        Me.cmdImprimir = New System.Windows.Forms.Button
        Me.cmdFechar = New System.Windows.Forms.Button
        Me.lblAux = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.cmdLocalizarProcessos = New System.Windows.Forms.Button
        Me.txtDescricao_Caduni_Processos = New System.Windows.Forms.TextBox
        Me.txtId_Caduni_Processos = New System.Windows.Forms.TextBox
        Me.txtAno = New System.Windows.Forms.TextBox
        Me.txtId = New System.Windows.Forms.TextBox
        Me.chkAtivo = New System.Windows.Forms.CheckBox
        Me.cmdLocalizarGrupos = New System.Windows.Forms.Button
        Me.txtDescricao_Caduni_Grupos = New System.Windows.Forms.TextBox
        Me.txtId_Caduni_Grupos = New System.Windows.Forms.TextBox
        Me._lblAux_4 = New System.Windows.Forms.Label
        Me._lblAux_1 = New System.Windows.Forms.Label
        Me._lblAux_0 = New System.Windows.Forms.Label
        Me._lblAux_5 = New System.Windows.Forms.Label
        Me.dtpDt_AnoMes_Inicio_Mensagem = New System.Windows.Forms.DateTimePicker
        Me.dtpDt_Limite_Atualizacao = New System.Windows.Forms.DateTimePicker
        Me.dtpDt_AnoMes_Cancelamento = New System.Windows.Forms.DateTimePicker
        Me._lblAux_6 = New System.Windows.Forms.Label
        Me._lblAux_3 = New System.Windows.Forms.Label
        Me._lblAux_2 = New System.Windows.Forms.Label
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdNovo
        '
        Me.cmdNovo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNovo.Image = CType(resources.GetObject("cmdNovo.Image"), System.Drawing.Image)
        Me.cmdNovo.Location = New System.Drawing.Point(2, 1)
        Me.cmdNovo.Name = "cmdNovo"
        Me.cmdNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNovo.Size = New System.Drawing.Size(73, 57)
        Me.cmdNovo.TabIndex = 0
        Me.cmdNovo.Text = "&Novo"
        Me.cmdNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdNovo.UseVisualStyleBackColor = False
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSalvar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSalvar.Image = CType(resources.GetObject("cmdSalvar.Image"), System.Drawing.Image)
        Me.cmdSalvar.Location = New System.Drawing.Point(75, 1)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSalvar.Size = New System.Drawing.Size(73, 57)
        Me.cmdSalvar.TabIndex = 1
        Me.cmdSalvar.Text = "&Salvar"
        Me.cmdSalvar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSalvar.UseVisualStyleBackColor = False
        '
        'cmdExcluir
        '
        Me.cmdExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExcluir.Image = CType(resources.GetObject("cmdExcluir.Image"), System.Drawing.Image)
        Me.cmdExcluir.Location = New System.Drawing.Point(148, 2)
        Me.cmdExcluir.Name = "cmdExcluir"
        Me.cmdExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExcluir.Size = New System.Drawing.Size(73, 57)
        Me.cmdExcluir.TabIndex = 2
        Me.cmdExcluir.Text = "&Excluir"
        Me.cmdExcluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExcluir.UseVisualStyleBackColor = False
        '
        'cmdLocalizar
        '
        Me.cmdLocalizar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizar.Image = CType(resources.GetObject("cmdLocalizar.Image"), System.Drawing.Image)
        Me.cmdLocalizar.Location = New System.Drawing.Point(221, 1)
        Me.cmdLocalizar.Name = "cmdLocalizar"
        Me.cmdLocalizar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizar.Size = New System.Drawing.Size(73, 57)
        Me.cmdLocalizar.TabIndex = 3
        Me.cmdLocalizar.Text = "&Localizar"
        Me.cmdLocalizar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizar.UseVisualStyleBackColor = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.Location = New System.Drawing.Point(294, 1)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImprimir.Size = New System.Drawing.Size(73, 57)
        Me.cmdImprimir.TabIndex = 4
        Me.cmdImprimir.Text = "Im&primir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdFechar
        '
        Me.cmdFechar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFechar.Image = CType(resources.GetObject("cmdFechar.Image"), System.Drawing.Image)
        Me.cmdFechar.Location = New System.Drawing.Point(367, 1)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFechar.Size = New System.Drawing.Size(73, 57)
        Me.cmdFechar.TabIndex = 5
        Me.cmdFechar.Text = "&Fechar"
        Me.cmdFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFechar.UseVisualStyleBackColor = False
        '
        'cmdLocalizarProcessos
        '
        Me.cmdLocalizarProcessos.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizarProcessos.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizarProcessos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizarProcessos.Image = CType(resources.GetObject("cmdLocalizarProcessos.Image"), System.Drawing.Image)
        Me.cmdLocalizarProcessos.Location = New System.Drawing.Point(158, 124)
        Me.cmdLocalizarProcessos.Name = "cmdLocalizarProcessos"
        Me.cmdLocalizarProcessos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizarProcessos.Size = New System.Drawing.Size(29, 29)
        Me.cmdLocalizarProcessos.TabIndex = 33
        Me.cmdLocalizarProcessos.TabStop = False
        Me.cmdLocalizarProcessos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizarProcessos.UseVisualStyleBackColor = False
        '
        'txtDescricao_Caduni_Processos
        '
        Me.txtDescricao_Caduni_Processos.AcceptsReturn = True
        Me.txtDescricao_Caduni_Processos.BackColor = System.Drawing.SystemColors.Control
        Me.txtDescricao_Caduni_Processos.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescricao_Caduni_Processos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescricao_Caduni_Processos.Location = New System.Drawing.Point(188, 128)
        Me.txtDescricao_Caduni_Processos.MaxLength = 11
        Me.txtDescricao_Caduni_Processos.Name = "txtDescricao_Caduni_Processos"
        Me.txtDescricao_Caduni_Processos.ReadOnly = True
        Me.txtDescricao_Caduni_Processos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescricao_Caduni_Processos.Size = New System.Drawing.Size(247, 21)
        Me.txtDescricao_Caduni_Processos.TabIndex = 34
        Me.txtDescricao_Caduni_Processos.TabStop = False
        Me.txtDescricao_Caduni_Processos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtId_Caduni_Processos
        '
        Me.txtId_Caduni_Processos.AcceptsReturn = True
        Me.txtId_Caduni_Processos.BackColor = System.Drawing.SystemColors.Window
        Me.txtId_Caduni_Processos.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtId_Caduni_Processos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtId_Caduni_Processos.Location = New System.Drawing.Point(64, 128)
        Me.txtId_Caduni_Processos.MaxLength = 11
        Me.txtId_Caduni_Processos.Name = "txtId_Caduni_Processos"
        Me.txtId_Caduni_Processos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtId_Caduni_Processos.Size = New System.Drawing.Size(93, 21)
        Me.txtId_Caduni_Processos.TabIndex = 32
        Me.txtId_Caduni_Processos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAno
        '
        Me.txtAno.AcceptsReturn = True
        Me.txtAno.BackColor = System.Drawing.SystemColors.Window
        Me.txtAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAno.Location = New System.Drawing.Point(65, 101)
        Me.txtAno.MaxLength = 11
        Me.txtAno.Name = "txtAno"
        Me.txtAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAno.Size = New System.Drawing.Size(93, 21)
        Me.txtAno.TabIndex = 30
        Me.txtAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtId
        '
        Me.txtId.AcceptsReturn = True
        Me.txtId.BackColor = System.Drawing.SystemColors.Control
        Me.txtId.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtId.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtId.Location = New System.Drawing.Point(65, 74)
        Me.txtId.MaxLength = 11
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtId.Size = New System.Drawing.Size(93, 21)
        Me.txtId.TabIndex = 28
        Me.txtId.TabStop = False
        Me.txtId.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkAtivo
        '
        Me.chkAtivo.BackColor = System.Drawing.SystemColors.Control
        Me.chkAtivo.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAtivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAtivo.Location = New System.Drawing.Point(373, 78)
        Me.chkAtivo.Name = "chkAtivo"
        Me.chkAtivo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAtivo.Size = New System.Drawing.Size(51, 17)
        Me.chkAtivo.TabIndex = 39
        Me.chkAtivo.Text = "Ativo"
        Me.chkAtivo.UseVisualStyleBackColor = False
        '
        'cmdLocalizarGrupos
        '
        Me.cmdLocalizarGrupos.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLocalizarGrupos.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLocalizarGrupos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLocalizarGrupos.Image = CType(resources.GetObject("cmdLocalizarGrupos.Image"), System.Drawing.Image)
        Me.cmdLocalizarGrupos.Location = New System.Drawing.Point(158, 153)
        Me.cmdLocalizarGrupos.Name = "cmdLocalizarGrupos"
        Me.cmdLocalizarGrupos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLocalizarGrupos.Size = New System.Drawing.Size(29, 29)
        Me.cmdLocalizarGrupos.TabIndex = 37
        Me.cmdLocalizarGrupos.TabStop = False
        Me.cmdLocalizarGrupos.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLocalizarGrupos.UseVisualStyleBackColor = False
        '
        'txtDescricao_Caduni_Grupos
        '
        Me.txtDescricao_Caduni_Grupos.AcceptsReturn = True
        Me.txtDescricao_Caduni_Grupos.BackColor = System.Drawing.SystemColors.Control
        Me.txtDescricao_Caduni_Grupos.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescricao_Caduni_Grupos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescricao_Caduni_Grupos.Location = New System.Drawing.Point(188, 157)
        Me.txtDescricao_Caduni_Grupos.MaxLength = 11
        Me.txtDescricao_Caduni_Grupos.Name = "txtDescricao_Caduni_Grupos"
        Me.txtDescricao_Caduni_Grupos.ReadOnly = True
        Me.txtDescricao_Caduni_Grupos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescricao_Caduni_Grupos.Size = New System.Drawing.Size(247, 21)
        Me.txtDescricao_Caduni_Grupos.TabIndex = 38
        Me.txtDescricao_Caduni_Grupos.TabStop = False
        Me.txtDescricao_Caduni_Grupos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtId_Caduni_Grupos
        '
        Me.txtId_Caduni_Grupos.AcceptsReturn = True
        Me.txtId_Caduni_Grupos.BackColor = System.Drawing.SystemColors.Window
        Me.txtId_Caduni_Grupos.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtId_Caduni_Grupos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtId_Caduni_Grupos.Location = New System.Drawing.Point(64, 157)
        Me.txtId_Caduni_Grupos.MaxLength = 11
        Me.txtId_Caduni_Grupos.Name = "txtId_Caduni_Grupos"
        Me.txtId_Caduni_Grupos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtId_Caduni_Grupos.Size = New System.Drawing.Size(93, 21)
        Me.txtId_Caduni_Grupos.TabIndex = 36
        Me.txtId_Caduni_Grupos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAux_4
        '
        Me._lblAux_4.AutoSize = True
        Me._lblAux_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_4.Location = New System.Drawing.Point(11, 132)
        Me._lblAux_4.Name = "_lblAux_4"
        Me._lblAux_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_4.Size = New System.Drawing.Size(54, 13)
        Me._lblAux_4.TabIndex = 31
        Me._lblAux_4.Text = "Processo:"
        '
        '_lblAux_1
        '
        Me._lblAux_1.AutoSize = True
        Me._lblAux_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_1.Location = New System.Drawing.Point(12, 105)
        Me._lblAux_1.Name = "_lblAux_1"
        Me._lblAux_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_1.Size = New System.Drawing.Size(30, 13)
        Me._lblAux_1.TabIndex = 29
        Me._lblAux_1.Text = "Ano:"
        '
        '_lblAux_0
        '
        Me._lblAux_0.AutoSize = True
        Me._lblAux_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_0.Location = New System.Drawing.Point(12, 78)
        Me._lblAux_0.Name = "_lblAux_0"
        Me._lblAux_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_0.Size = New System.Drawing.Size(44, 13)
        Me._lblAux_0.TabIndex = 27
        Me._lblAux_0.Text = "Código:"
        '
        '_lblAux_5
        '
        Me._lblAux_5.AutoSize = True
        Me._lblAux_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_5.Location = New System.Drawing.Point(11, 161)
        Me._lblAux_5.Name = "_lblAux_5"
        Me._lblAux_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_5.Size = New System.Drawing.Size(45, 13)
        Me._lblAux_5.TabIndex = 35
        Me._lblAux_5.Text = "Grupos:"
        '
        'dtpDt_AnoMes_Inicio_Mensagem
        '
        Me.dtpDt_AnoMes_Inicio_Mensagem.Location = New System.Drawing.Point(21, 223)
        Me.dtpDt_AnoMes_Inicio_Mensagem.Name = "dtpDt_AnoMes_Inicio_Mensagem"
        Me.dtpDt_AnoMes_Inicio_Mensagem.Size = New System.Drawing.Size(65, 21)
        Me.dtpDt_AnoMes_Inicio_Mensagem.TabIndex = 41
        '
        'dtpDt_Limite_Atualizacao
        '
        Me.dtpDt_Limite_Atualizacao.Location = New System.Drawing.Point(156, 223)
        Me.dtpDt_Limite_Atualizacao.Name = "dtpDt_Limite_Atualizacao"
        Me.dtpDt_Limite_Atualizacao.Size = New System.Drawing.Size(93, 21)
        Me.dtpDt_Limite_Atualizacao.TabIndex = 43
        '
        'dtpDt_AnoMes_Cancelamento
        '
        Me.dtpDt_AnoMes_Cancelamento.Location = New System.Drawing.Point(321, 223)
        Me.dtpDt_AnoMes_Cancelamento.Name = "dtpDt_AnoMes_Cancelamento"
        Me.dtpDt_AnoMes_Cancelamento.Size = New System.Drawing.Size(74, 21)
        Me.dtpDt_AnoMes_Cancelamento.TabIndex = 45
        '
        '_lblAux_6
        '
        Me._lblAux_6.AutoSize = True
        Me._lblAux_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_6.Location = New System.Drawing.Point(321, 206)
        Me._lblAux_6.Name = "_lblAux_6"
        Me._lblAux_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_6.Size = New System.Drawing.Size(79, 13)
        Me._lblAux_6.TabIndex = 44
        Me._lblAux_6.Text = "Cancelamento:"
        '
        '_lblAux_3
        '
        Me._lblAux_3.AutoSize = True
        Me._lblAux_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_3.Location = New System.Drawing.Point(156, 206)
        Me._lblAux_3.Name = "_lblAux_3"
        Me._lblAux_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_3.Size = New System.Drawing.Size(96, 13)
        Me._lblAux_3.TabIndex = 42
        Me._lblAux_3.Text = "Limite Atualização:"
        '
        '_lblAux_2
        '
        Me._lblAux_2.AutoSize = True
        Me._lblAux_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAux_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAux_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblAux_2.Location = New System.Drawing.Point(21, 206)
        Me._lblAux_2.Name = "_lblAux_2"
        Me._lblAux_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAux_2.Size = New System.Drawing.Size(72, 13)
        Me._lblAux_2.TabIndex = 40
        Me._lblAux_2.Text = "Mês/Ano Ini.:"
        '
        'frmCadUniCronograma
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(443, 267)
        Me.ControlBox = False
        Me.Controls.Add(Me.dtpDt_AnoMes_Inicio_Mensagem)
        Me.Controls.Add(Me.dtpDt_Limite_Atualizacao)
        Me.Controls.Add(Me.dtpDt_AnoMes_Cancelamento)
        Me.Controls.Add(Me._lblAux_6)
        Me.Controls.Add(Me._lblAux_3)
        Me.Controls.Add(Me._lblAux_2)
        Me.Controls.Add(Me.cmdLocalizarProcessos)
        Me.Controls.Add(Me.txtDescricao_Caduni_Processos)
        Me.Controls.Add(Me.txtId_Caduni_Processos)
        Me.Controls.Add(Me.txtAno)
        Me.Controls.Add(Me.txtId)
        Me.Controls.Add(Me.chkAtivo)
        Me.Controls.Add(Me.cmdLocalizarGrupos)
        Me.Controls.Add(Me.txtDescricao_Caduni_Grupos)
        Me.Controls.Add(Me.txtId_Caduni_Grupos)
        Me.Controls.Add(Me._lblAux_4)
        Me.Controls.Add(Me._lblAux_1)
        Me.Controls.Add(Me._lblAux_0)
        Me.Controls.Add(Me._lblAux_5)
        Me.Controls.Add(Me.cmdNovo)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.cmdExcluir)
        Me.Controls.Add(Me.cmdLocalizar)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.cmdFechar)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCadUniCronograma"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro único - cronograma"
        CType(Me.lblAux, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdLocalizarProcessos As System.Windows.Forms.Button
    Public WithEvents txtDescricao_Caduni_Processos As System.Windows.Forms.TextBox
    Public WithEvents txtId_Caduni_Processos As System.Windows.Forms.TextBox
    Public WithEvents txtAno As System.Windows.Forms.TextBox
    Public WithEvents txtId As System.Windows.Forms.TextBox
    Public WithEvents chkAtivo As System.Windows.Forms.CheckBox
    Public WithEvents cmdLocalizarGrupos As System.Windows.Forms.Button
    Public WithEvents txtDescricao_Caduni_Grupos As System.Windows.Forms.TextBox
    Public WithEvents txtId_Caduni_Grupos As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _lblAux_5 As System.Windows.Forms.Label
    Public WithEvents dtpDt_AnoMes_Inicio_Mensagem As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpDt_Limite_Atualizacao As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpDt_AnoMes_Cancelamento As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_6 As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
#End Region
End Class
