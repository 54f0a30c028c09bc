<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmGDCompensacao
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblInicio = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtZona = New System.Windows.Forms.TextBox()
        Me.txtLivro = New System.Windows.Forms.TextBox()
        Me.txtConta = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdSair = New System.Windows.Forms.Button()
        Me.cmdBusca = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.mskMesAnoAte = New System.Windows.Forms.MaskedTextBox()
        Me.mskMesAno = New System.Windows.Forms.MaskedTextBox()
        Me.rdbTudo = New System.Windows.Forms.RadioButton()
        Me.lblFim = New System.Windows.Forms.Label()
        Me.rdbPeriodo = New System.Windows.Forms.RadioButton()
        Me.rdbMes = New System.Windows.Forms.RadioButton()
        Me.dgvListaBuscaGDCompensacao = New System.Windows.Forms.DataGridView()
        Me.lblTotalRegistros = New System.Windows.Forms.Label()
        Me.txtTotalRegistros = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtEditTransferenciaSupridora = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnEditar = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtEditSaldoAtual = New System.Windows.Forms.TextBox()
        Me.txtEditRecebidoTransferencia = New System.Windows.Forms.TextBox()
        Me.txtEditTransferenciaOutro = New System.Windows.Forms.TextBox()
        Me.txtVisualizarAnomesFat = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtVisualizarConta = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtVisualizarLivro = New System.Windows.Forms.TextBox()
        Me.txtVisualizarZona = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtEditInjetado = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtEditInjetadoPonta = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtEditInjetadoForaPonta = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtEditCompMes = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtEditCompMesPonta = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtEditCompMesForaPonta = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvListaBuscaGDCompensacao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInicio
        '
        Me.lblInicio.AutoSize = True
        Me.lblInicio.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInicio.Location = New System.Drawing.Point(15, 49)
        Me.lblInicio.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblInicio.Name = "lblInicio"
        Me.lblInicio.Size = New System.Drawing.Size(42, 13)
        Me.lblInicio.TabIndex = 35
        Me.lblInicio.Text = "Inicio:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(21, 21)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Zona"
        '
        'txtZona
        '
        Me.txtZona.AcceptsReturn = True
        Me.txtZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZona.Location = New System.Drawing.Point(23, 37)
        Me.txtZona.Margin = New System.Windows.Forms.Padding(2)
        Me.txtZona.MaxLength = 3
        Me.txtZona.Name = "txtZona"
        Me.txtZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZona.Size = New System.Drawing.Size(32, 20)
        Me.txtZona.TabIndex = 30
        Me.txtZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLivro
        '
        Me.txtLivro.AcceptsReturn = True
        Me.txtLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLivro.Location = New System.Drawing.Point(77, 37)
        Me.txtLivro.Margin = New System.Windows.Forms.Padding(2)
        Me.txtLivro.MaxLength = 2
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLivro.Size = New System.Drawing.Size(26, 20)
        Me.txtLivro.TabIndex = 31
        Me.txtLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtConta
        '
        Me.txtConta.AcceptsReturn = True
        Me.txtConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConta.Location = New System.Drawing.Point(122, 37)
        Me.txtConta.Margin = New System.Windows.Forms.Padding(2)
        Me.txtConta.MaxLength = 6
        Me.txtConta.Name = "txtConta"
        Me.txtConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConta.Size = New System.Drawing.Size(44, 20)
        Me.txtConta.TabIndex = 32
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmdSair)
        Me.GroupBox1.Controls.Add(Me.cmdBusca)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.txtConta)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtLivro)
        Me.GroupBox1.Controls.Add(Me.txtZona)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(761, 159)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pesquisa"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(124, 22)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Conta"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(73, 22)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "Livro"
        '
        'cmdSair
        '
        Me.cmdSair.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdSair.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSair.Image = My.Resources.Resources.cancel
        Me.cmdSair.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSair.Location = New System.Drawing.Point(641, 21)
        Me.cmdSair.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSair.Size = New System.Drawing.Size(100, 37)
        Me.cmdSair.TabIndex = 43
        Me.cmdSair.Text = "&Sair"
        Me.cmdSair.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSair.UseVisualStyleBackColor = False
        '
        'cmdBusca
        '
        Me.cmdBusca.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdBusca.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBusca.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBusca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBusca.Image = My.Resources.Resources.page_search
        Me.cmdBusca.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBusca.Location = New System.Drawing.Point(527, 21)
        Me.cmdBusca.Margin = New System.Windows.Forms.Padding(2)
        Me.cmdBusca.Name = "cmdBusca"
        Me.cmdBusca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBusca.Size = New System.Drawing.Size(100, 37)
        Me.cmdBusca.TabIndex = 42
        Me.cmdBusca.Text = "&Buscar"
        Me.cmdBusca.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBusca.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.mskMesAnoAte)
        Me.GroupBox2.Controls.Add(Me.mskMesAno)
        Me.GroupBox2.Controls.Add(Me.rdbTudo)
        Me.GroupBox2.Controls.Add(Me.lblFim)
        Me.GroupBox2.Controls.Add(Me.rdbPeriodo)
        Me.GroupBox2.Controls.Add(Me.rdbMes)
        Me.GroupBox2.Controls.Add(Me.lblInicio)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 68)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(725, 77)
        Me.GroupBox2.TabIndex = 39
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Tipo de Busca"
        '
        'mskMesAnoAte
        '
        Me.mskMesAnoAte.Location = New System.Drawing.Point(219, 46)
        Me.mskMesAnoAte.Mask = "00/0000"
        Me.mskMesAnoAte.Name = "mskMesAnoAte"
        Me.mskMesAnoAte.Size = New System.Drawing.Size(115, 20)
        Me.mskMesAnoAte.TabIndex = 37
        Me.mskMesAnoAte.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'mskMesAno
        '
        Me.mskMesAno.Location = New System.Drawing.Point(60, 46)
        Me.mskMesAno.Mask = "00/0000"
        Me.mskMesAno.Name = "mskMesAno"
        Me.mskMesAno.Size = New System.Drawing.Size(115, 20)
        Me.mskMesAno.TabIndex = 36
        Me.mskMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rdbTudo
        '
        Me.rdbTudo.AutoSize = True
        Me.rdbTudo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold)
        Me.rdbTudo.Location = New System.Drawing.Point(167, 19)
        Me.rdbTudo.Name = "rdbTudo"
        Me.rdbTudo.Size = New System.Drawing.Size(54, 17)
        Me.rdbTudo.TabIndex = 35
        Me.rdbTudo.Text = "Tudo"
        Me.rdbTudo.UseVisualStyleBackColor = True
        '
        'lblFim
        '
        Me.lblFim.AutoSize = True
        Me.lblFim.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFim.Location = New System.Drawing.Point(184, 49)
        Me.lblFim.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFim.Name = "lblFim"
        Me.lblFim.Size = New System.Drawing.Size(30, 13)
        Me.lblFim.TabIndex = 40
        Me.lblFim.Text = "Fim:"
        '
        'rdbPeriodo
        '
        Me.rdbPeriodo.AutoSize = True
        Me.rdbPeriodo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold)
        Me.rdbPeriodo.Location = New System.Drawing.Point(81, 19)
        Me.rdbPeriodo.Name = "rdbPeriodo"
        Me.rdbPeriodo.Size = New System.Drawing.Size(70, 17)
        Me.rdbPeriodo.TabIndex = 34
        Me.rdbPeriodo.Text = "Período"
        Me.rdbPeriodo.UseVisualStyleBackColor = True
        '
        'rdbMes
        '
        Me.rdbMes.AutoSize = True
        Me.rdbMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold)
        Me.rdbMes.Location = New System.Drawing.Point(18, 19)
        Me.rdbMes.Name = "rdbMes"
        Me.rdbMes.Size = New System.Drawing.Size(48, 17)
        Me.rdbMes.TabIndex = 33
        Me.rdbMes.Text = "Mês"
        Me.rdbMes.UseVisualStyleBackColor = True
        '
        'dgvListaBuscaGDCompensacao
        '
        Me.dgvListaBuscaGDCompensacao.AllowUserToAddRows = False
        Me.dgvListaBuscaGDCompensacao.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvListaBuscaGDCompensacao.Location = New System.Drawing.Point(13, 173)
        Me.dgvListaBuscaGDCompensacao.Name = "dgvListaBuscaGDCompensacao"
        Me.dgvListaBuscaGDCompensacao.Size = New System.Drawing.Size(760, 255)
        Me.dgvListaBuscaGDCompensacao.TabIndex = 1
        '
        'lblTotalRegistros
        '
        Me.lblTotalRegistros.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalRegistros.AutoSize = True
        Me.lblTotalRegistros.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalRegistros.Location = New System.Drawing.Point(557, 436)
        Me.lblTotalRegistros.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTotalRegistros.Name = "lblTotalRegistros"
        Me.lblTotalRegistros.Size = New System.Drawing.Size(115, 13)
        Me.lblTotalRegistros.TabIndex = 42
        Me.lblTotalRegistros.Text = "Total de Registros:"
        '
        'txtTotalRegistros
        '
        Me.txtTotalRegistros.AcceptsReturn = True
        Me.txtTotalRegistros.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalRegistros.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtTotalRegistros.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTotalRegistros.Enabled = False
        Me.txtTotalRegistros.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTotalRegistros.Location = New System.Drawing.Point(674, 433)
        Me.txtTotalRegistros.Margin = New System.Windows.Forms.Padding(2)
        Me.txtTotalRegistros.MaxLength = 6
        Me.txtTotalRegistros.Name = "txtTotalRegistros"
        Me.txtTotalRegistros.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalRegistros.Size = New System.Drawing.Size(99, 20)
        Me.txtTotalRegistros.TabIndex = 2
        Me.txtTotalRegistros.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.txtVisualizarAnomesFat)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtVisualizarConta)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.txtVisualizarLivro)
        Me.GroupBox3.Controls.Add(Me.txtVisualizarZona)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 458)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(760, 184)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.txtEditCompMesForaPonta)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.txtEditCompMesPonta)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.txtEditCompMes)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.txtEditInjetadoForaPonta)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.txtEditInjetadoPonta)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.txtEditInjetado)
        Me.GroupBox4.Controls.Add(Me.txtEditTransferenciaSupridora)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.btnEditar)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.txtEditSaldoAtual)
        Me.GroupBox4.Controls.Add(Me.txtEditRecebidoTransferencia)
        Me.GroupBox4.Controls.Add(Me.txtEditTransferenciaOutro)
        Me.GroupBox4.Location = New System.Drawing.Point(15, 41)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(725, 129)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Area de Edição"
        '
        'txtEditTransferenciaSupridora
        '
        Me.txtEditTransferenciaSupridora.AcceptsReturn = True
        Me.txtEditTransferenciaSupridora.BackColor = System.Drawing.SystemColors.Window
        Me.txtEditTransferenciaSupridora.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEditTransferenciaSupridora.Enabled = False
        Me.txtEditTransferenciaSupridora.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEditTransferenciaSupridora.Location = New System.Drawing.Point(282, 30)
        Me.txtEditTransferenciaSupridora.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEditTransferenciaSupridora.MaxLength = 13
        Me.txtEditTransferenciaSupridora.Name = "txtEditTransferenciaSupridora"
        Me.txtEditTransferenciaSupridora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEditTransferenciaSupridora.Size = New System.Drawing.Size(66, 20)
        Me.txtEditTransferenciaSupridora.TabIndex = 3
        Me.txtEditTransferenciaSupridora.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(28, 70)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "Recebido:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(174, 33)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 13)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "Transf Supridora:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(11, 33)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 13)
        Me.Label9.TabIndex = 44
        Me.Label9.Text = "Transf Outro:"
        '
        'btnEditar
        '
        Me.btnEditar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnEditar.BackColor = System.Drawing.SystemColors.Control
        Me.btnEditar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEditar.Enabled = False
        Me.btnEditar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEditar.Image = My.Resources.Resources.notes_edit
        Me.btnEditar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEditar.Location = New System.Drawing.Point(582, 70)
        Me.btnEditar.Margin = New System.Windows.Forms.Padding(2)
        Me.btnEditar.Name = "btnEditar"
        Me.btnEditar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEditar.Size = New System.Drawing.Size(135, 37)
        Me.btnEditar.TabIndex = 10
        Me.btnEditar.Text = "S&alvar"
        Me.btnEditar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEditar.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(18, 104)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(76, 13)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "Saldo Atual:"
        '
        'txtEditSaldoAtual
        '
        Me.txtEditSaldoAtual.AcceptsReturn = True
        Me.txtEditSaldoAtual.BackColor = System.Drawing.SystemColors.Window
        Me.txtEditSaldoAtual.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEditSaldoAtual.Enabled = False
        Me.txtEditSaldoAtual.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEditSaldoAtual.Location = New System.Drawing.Point(97, 101)
        Me.txtEditSaldoAtual.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEditSaldoAtual.MaxLength = 13
        Me.txtEditSaldoAtual.Name = "txtEditSaldoAtual"
        Me.txtEditSaldoAtual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEditSaldoAtual.Size = New System.Drawing.Size(66, 20)
        Me.txtEditSaldoAtual.TabIndex = 2
        Me.txtEditSaldoAtual.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEditRecebidoTransferencia
        '
        Me.txtEditRecebidoTransferencia.AcceptsReturn = True
        Me.txtEditRecebidoTransferencia.BackColor = System.Drawing.SystemColors.Window
        Me.txtEditRecebidoTransferencia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEditRecebidoTransferencia.Enabled = False
        Me.txtEditRecebidoTransferencia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEditRecebidoTransferencia.Location = New System.Drawing.Point(96, 67)
        Me.txtEditRecebidoTransferencia.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEditRecebidoTransferencia.MaxLength = 13
        Me.txtEditRecebidoTransferencia.Name = "txtEditRecebidoTransferencia"
        Me.txtEditRecebidoTransferencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEditRecebidoTransferencia.Size = New System.Drawing.Size(66, 20)
        Me.txtEditRecebidoTransferencia.TabIndex = 1
        Me.txtEditRecebidoTransferencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtEditTransferenciaOutro
        '
        Me.txtEditTransferenciaOutro.AcceptsReturn = True
        Me.txtEditTransferenciaOutro.BackColor = System.Drawing.SystemColors.Window
        Me.txtEditTransferenciaOutro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEditTransferenciaOutro.Enabled = False
        Me.txtEditTransferenciaOutro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEditTransferenciaOutro.Location = New System.Drawing.Point(96, 30)
        Me.txtEditTransferenciaOutro.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEditTransferenciaOutro.MaxLength = 13
        Me.txtEditTransferenciaOutro.Name = "txtEditTransferenciaOutro"
        Me.txtEditTransferenciaOutro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEditTransferenciaOutro.Size = New System.Drawing.Size(66, 20)
        Me.txtEditTransferenciaOutro.TabIndex = 0
        Me.txtEditTransferenciaOutro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtVisualizarAnomesFat
        '
        Me.txtVisualizarAnomesFat.AcceptsReturn = True
        Me.txtVisualizarAnomesFat.BackColor = System.Drawing.SystemColors.Window
        Me.txtVisualizarAnomesFat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVisualizarAnomesFat.Enabled = False
        Me.txtVisualizarAnomesFat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVisualizarAnomesFat.Location = New System.Drawing.Point(473, 16)
        Me.txtVisualizarAnomesFat.Margin = New System.Windows.Forms.Padding(2)
        Me.txtVisualizarAnomesFat.MaxLength = 13
        Me.txtVisualizarAnomesFat.Name = "txtVisualizarAnomesFat"
        Me.txtVisualizarAnomesFat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVisualizarAnomesFat.Size = New System.Drawing.Size(115, 20)
        Me.txtVisualizarAnomesFat.TabIndex = 74
        Me.txtVisualizarAnomesFat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(335, 19)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 13)
        Me.Label11.TabIndex = 52
        Me.Label11.Text = "Mês/Ano Faturamento:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(180, 19)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "Conta:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(95, 19)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "Livro:"
        '
        'txtVisualizarConta
        '
        Me.txtVisualizarConta.AcceptsReturn = True
        Me.txtVisualizarConta.BackColor = System.Drawing.SystemColors.Window
        Me.txtVisualizarConta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVisualizarConta.Enabled = False
        Me.txtVisualizarConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVisualizarConta.Location = New System.Drawing.Point(226, 16)
        Me.txtVisualizarConta.Margin = New System.Windows.Forms.Padding(2)
        Me.txtVisualizarConta.MaxLength = 6
        Me.txtVisualizarConta.Name = "txtVisualizarConta"
        Me.txtVisualizarConta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVisualizarConta.Size = New System.Drawing.Size(44, 20)
        Me.txtVisualizarConta.TabIndex = 73
        Me.txtVisualizarConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 19)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "Zona:"
        '
        'txtVisualizarLivro
        '
        Me.txtVisualizarLivro.AcceptsReturn = True
        Me.txtVisualizarLivro.BackColor = System.Drawing.SystemColors.Window
        Me.txtVisualizarLivro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVisualizarLivro.Enabled = False
        Me.txtVisualizarLivro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVisualizarLivro.Location = New System.Drawing.Point(136, 16)
        Me.txtVisualizarLivro.Margin = New System.Windows.Forms.Padding(2)
        Me.txtVisualizarLivro.MaxLength = 2
        Me.txtVisualizarLivro.Name = "txtVisualizarLivro"
        Me.txtVisualizarLivro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVisualizarLivro.Size = New System.Drawing.Size(26, 20)
        Me.txtVisualizarLivro.TabIndex = 72
        Me.txtVisualizarLivro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtVisualizarZona
        '
        Me.txtVisualizarZona.AcceptsReturn = True
        Me.txtVisualizarZona.BackColor = System.Drawing.SystemColors.Window
        Me.txtVisualizarZona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVisualizarZona.Enabled = False
        Me.txtVisualizarZona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVisualizarZona.Location = New System.Drawing.Point(53, 16)
        Me.txtVisualizarZona.Margin = New System.Windows.Forms.Padding(2)
        Me.txtVisualizarZona.MaxLength = 3
        Me.txtVisualizarZona.Name = "txtVisualizarZona"
        Me.txtVisualizarZona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVisualizarZona.Size = New System.Drawing.Size(32, 20)
        Me.txtVisualizarZona.TabIndex = 70
        Me.txtVisualizarZona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(222, 66)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 13)
        Me.Label12.TabIndex = 65
        Me.Label12.Text = "Injetado:"
        '
        'txtEditInjetado
        '
        Me.txtEditInjetado.AcceptsReturn = True
        Me.txtEditInjetado.BackColor = System.Drawing.SystemColors.Window
        Me.txtEditInjetado.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEditInjetado.Enabled = False
        Me.txtEditInjetado.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEditInjetado.Location = New System.Drawing.Point(282, 63)
        Me.txtEditInjetado.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEditInjetado.MaxLength = 13
        Me.txtEditInjetado.Name = "txtEditInjetado"
        Me.txtEditInjetado.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEditInjetado.Size = New System.Drawing.Size(66, 20)
        Me.txtEditInjetado.TabIndex = 4
        Me.txtEditInjetado.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(185, 100)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(94, 13)
        Me.Label13.TabIndex = 67
        Me.Label13.Text = "Injetado Ponta:"
        '
        'txtEditInjetadoPonta
        '
        Me.txtEditInjetadoPonta.AcceptsReturn = True
        Me.txtEditInjetadoPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtEditInjetadoPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEditInjetadoPonta.Enabled = False
        Me.txtEditInjetadoPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEditInjetadoPonta.Location = New System.Drawing.Point(282, 97)
        Me.txtEditInjetadoPonta.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEditInjetadoPonta.MaxLength = 13
        Me.txtEditInjetadoPonta.Name = "txtEditInjetadoPonta"
        Me.txtEditInjetadoPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEditInjetadoPonta.Size = New System.Drawing.Size(66, 20)
        Me.txtEditInjetadoPonta.TabIndex = 5
        Me.txtEditInjetadoPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(363, 33)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(123, 13)
        Me.Label14.TabIndex = 69
        Me.Label14.Text = "Injetado Fora Ponta:"
        '
        'txtEditInjetadoForaPonta
        '
        Me.txtEditInjetadoForaPonta.AcceptsReturn = True
        Me.txtEditInjetadoForaPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtEditInjetadoForaPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEditInjetadoForaPonta.Enabled = False
        Me.txtEditInjetadoForaPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEditInjetadoForaPonta.Location = New System.Drawing.Point(498, 30)
        Me.txtEditInjetadoForaPonta.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEditInjetadoForaPonta.MaxLength = 13
        Me.txtEditInjetadoForaPonta.Name = "txtEditInjetadoForaPonta"
        Me.txtEditInjetadoForaPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEditInjetadoForaPonta.Size = New System.Drawing.Size(66, 20)
        Me.txtEditInjetadoForaPonta.TabIndex = 6
        Me.txtEditInjetadoForaPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(579, 33)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 13)
        Me.Label15.TabIndex = 71
        Me.Label15.Text = "Comp Mês:"
        '
        'txtEditCompMes
        '
        Me.txtEditCompMes.AcceptsReturn = True
        Me.txtEditCompMes.BackColor = System.Drawing.SystemColors.Window
        Me.txtEditCompMes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEditCompMes.Enabled = False
        Me.txtEditCompMes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEditCompMes.Location = New System.Drawing.Point(651, 30)
        Me.txtEditCompMes.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEditCompMes.MaxLength = 13
        Me.txtEditCompMes.Name = "txtEditCompMes"
        Me.txtEditCompMes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEditCompMes.Size = New System.Drawing.Size(66, 20)
        Me.txtEditCompMes.TabIndex = 9
        Me.txtEditCompMes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(361, 66)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(106, 13)
        Me.Label16.TabIndex = 73
        Me.Label16.Text = "Comp Mês Ponta:"
        '
        'txtEditCompMesPonta
        '
        Me.txtEditCompMesPonta.AcceptsReturn = True
        Me.txtEditCompMesPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtEditCompMesPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEditCompMesPonta.Enabled = False
        Me.txtEditCompMesPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEditCompMesPonta.Location = New System.Drawing.Point(497, 63)
        Me.txtEditCompMesPonta.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEditCompMesPonta.MaxLength = 13
        Me.txtEditCompMesPonta.Name = "txtEditCompMesPonta"
        Me.txtEditCompMesPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEditCompMesPonta.Size = New System.Drawing.Size(66, 20)
        Me.txtEditCompMesPonta.TabIndex = 7
        Me.txtEditCompMesPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(361, 100)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(135, 13)
        Me.Label17.TabIndex = 75
        Me.Label17.Text = "Comp Mês Fora Ponta:"
        '
        'txtEditCompMesForaPonta
        '
        Me.txtEditCompMesForaPonta.AcceptsReturn = True
        Me.txtEditCompMesForaPonta.BackColor = System.Drawing.SystemColors.Window
        Me.txtEditCompMesForaPonta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEditCompMesForaPonta.Enabled = False
        Me.txtEditCompMesForaPonta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEditCompMesForaPonta.Location = New System.Drawing.Point(498, 97)
        Me.txtEditCompMesForaPonta.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEditCompMesForaPonta.MaxLength = 13
        Me.txtEditCompMesForaPonta.Name = "txtEditCompMesForaPonta"
        Me.txtEditCompMesForaPonta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEditCompMesForaPonta.Size = New System.Drawing.Size(66, 20)
        Me.txtEditCompMesForaPonta.TabIndex = 8
        Me.txtEditCompMesForaPonta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmGDCompensacao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(789, 654)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.txtTotalRegistros)
        Me.Controls.Add(Me.lblTotalRegistros)
        Me.Controls.Add(Me.dgvListaBuscaGDCompensacao)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGDCompensacao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GD Compensacao"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dgvListaBuscaGDCompensacao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInicio As Label
    Friend WithEvents Label1 As Label
    Public WithEvents txtZona As TextBox
    Public WithEvents txtLivro As TextBox
    Public WithEvents txtConta As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents rdbPeriodo As RadioButton
    Friend WithEvents rdbMes As RadioButton
    Friend WithEvents lblFim As Label
    Public WithEvents cmdBusca As Button
    Public WithEvents cmdSair As Button
    Friend WithEvents dgvListaBuscaGDCompensacao As DataGridView
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblTotalRegistros As Label
    Public WithEvents txtTotalRegistros As TextBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Public WithEvents txtEditSaldoAtual As TextBox
    Public WithEvents txtEditTransferenciaSupridora As TextBox
    Public WithEvents txtEditTransferenciaOutro As TextBox
    Public WithEvents txtEditRecebidoTransferencia As TextBox
    Public WithEvents btnEditar As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
    Public WithEvents txtVisualizarConta As TextBox
    Friend WithEvents Label6 As Label
    Public WithEvents txtVisualizarLivro As TextBox
    Public WithEvents txtVisualizarZona As TextBox
    Public WithEvents txtVisualizarAnomesFat As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents rdbTudo As RadioButton
    Friend WithEvents mskMesAno As MaskedTextBox
    Friend WithEvents mskMesAnoAte As MaskedTextBox
    Friend WithEvents Label12 As Label
    Public WithEvents txtEditInjetado As TextBox
    Friend WithEvents Label13 As Label
    Public WithEvents txtEditInjetadoPonta As TextBox
    Friend WithEvents Label14 As Label
    Public WithEvents txtEditInjetadoForaPonta As TextBox
    Friend WithEvents Label17 As Label
    Public WithEvents txtEditCompMesForaPonta As TextBox
    Friend WithEvents Label16 As Label
    Public WithEvents txtEditCompMesPonta As TextBox
    Friend WithEvents Label15 As Label
    Public WithEvents txtEditCompMes As TextBox
End Class
