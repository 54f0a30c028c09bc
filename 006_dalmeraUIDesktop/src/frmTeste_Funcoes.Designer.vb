Partial Class frmTeste_Funcoes
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTeste_Funcoes))
		Me.btnSalvaLogoBanco = New System.Windows.Forms.Button()
		Me.txtIdBanco = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.logoBanco = New System.Windows.Forms.PictureBox()
		Me.Ofd_Imagens = New System.Windows.Forms.OpenFileDialog()
		Me.btnReavisos = New System.Windows.Forms.Button()
		Me.CachedrptFatura_Demonstrativo_Tributos1 = New CachedrptFatura_Demonstrativo_Tributos()
		Me.btnTarifaSocial = New System.Windows.Forms.Button()
		Me.grpLogoBanco = New System.Windows.Forms.GroupBox()
		Me.grpImportarTarifaSocial = New System.Windows.Forms.GroupBox()
		Me.grpGerarReavisoManual = New System.Windows.Forms.GroupBox()
		Me.grpCalculaVencimentoFaturas = New System.Windows.Forms.GroupBox()
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.dtpVencimentoReal = New System.Windows.Forms.DateTimePicker()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.dtpDataApresentacao = New System.Windows.Forms.DateTimePicker()
		Me.dtpDataVencimentoPP = New System.Windows.Forms.DateTimePicker()
		Me.dtpDataVencimentoNormal = New System.Windows.Forms.DateTimePicker()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.btnCalcularVencimento = New System.Windows.Forms.Button()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.txtIdentificacaoConsumidor = New System.Windows.Forms.TextBox()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
		Me.lblRemetente = New System.Windows.Forms.Label()
		Me.lblDestinatario = New System.Windows.Forms.Label()
		Me.TextBox1 = New System.Windows.Forms.TextBox()
		Me.TextBox2 = New System.Windows.Forms.TextBox()
		Me.btnEmailTeste = New System.Windows.Forms.Button()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.btnAtualizarCodigoBarras = New System.Windows.Forms.Button()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.Button1 = New System.Windows.Forms.Button()
		Me.GroupBox4 = New System.Windows.Forms.GroupBox()
		Me.Button2 = New System.Windows.Forms.Button()
		Me.GroupBox5 = New System.Windows.Forms.GroupBox()
		Me.Button3 = New System.Windows.Forms.Button()
		Me.GroupBox6 = New System.Windows.Forms.GroupBox()
		Me.btnImprimirNF3e = New System.Windows.Forms.Button()
		Me.GroupBox7 = New System.Windows.Forms.GroupBox()
		Me.btnGerarScript = New System.Windows.Forms.Button()
		Me.GroupBox8 = New System.Windows.Forms.GroupBox()
		Me.btnArrecadacaoAntigo = New System.Windows.Forms.Button()
		Me.grpAtualizarBoleto = New System.Windows.Forms.GroupBox()
		Me.btnAtualizarBoleto = New System.Windows.Forms.Button()
		Me.GroupBox9 = New System.Windows.Forms.GroupBox()
		Me.btnBaixarNF3e = New System.Windows.Forms.Button()
		Me.GroupBox10 = New System.Windows.Forms.GroupBox()
		Me.Button4 = New System.Windows.Forms.Button()
		Me.GroupBox11 = New System.Windows.Forms.GroupBox()
		Me.Button5 = New System.Windows.Forms.Button()
		CType(Me.logoBanco, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grpLogoBanco.SuspendLayout()
		Me.grpImportarTarifaSocial.SuspendLayout()
		Me.grpGerarReavisoManual.SuspendLayout()
		Me.grpCalculaVencimentoFaturas.SuspendLayout()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.TableLayoutPanel2.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		Me.GroupBox5.SuspendLayout()
		Me.GroupBox6.SuspendLayout()
		Me.GroupBox7.SuspendLayout()
		Me.GroupBox8.SuspendLayout()
		Me.grpAtualizarBoleto.SuspendLayout()
		Me.GroupBox9.SuspendLayout()
		Me.GroupBox10.SuspendLayout()
		Me.GroupBox11.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnSalvaLogoBanco
		'
		Me.btnSalvaLogoBanco.Location = New System.Drawing.Point(6, 45)
		Me.btnSalvaLogoBanco.Name = "btnSalvaLogoBanco"
		Me.btnSalvaLogoBanco.Size = New System.Drawing.Size(115, 34)
		Me.btnSalvaLogoBanco.TabIndex = 0
		Me.btnSalvaLogoBanco.Text = "Salva Logo Banco"
		Me.btnSalvaLogoBanco.UseVisualStyleBackColor = True
		'
		'txtIdBanco
		'
		Me.txtIdBanco.Location = New System.Drawing.Point(66, 19)
		Me.txtIdBanco.Name = "txtIdBanco"
		Me.txtIdBanco.Size = New System.Drawing.Size(55, 20)
		Me.txtIdBanco.TabIndex = 1
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(6, 22)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(54, 13)
		Me.Label1.TabIndex = 2
		Me.Label1.Text = "id_banco:"
		'
		'logoBanco
		'
		Me.logoBanco.BackColor = System.Drawing.Color.White
		Me.logoBanco.Location = New System.Drawing.Point(127, 19)
		Me.logoBanco.Name = "logoBanco"
		Me.logoBanco.Size = New System.Drawing.Size(262, 60)
		Me.logoBanco.TabIndex = 3
		Me.logoBanco.TabStop = False
		'
		'Ofd_Imagens
		'
		Me.Ofd_Imagens.FileName = "OpenFileDialog1"
		'
		'btnReavisos
		'
		Me.btnReavisos.Location = New System.Drawing.Point(6, 19)
		Me.btnReavisos.Name = "btnReavisos"
		Me.btnReavisos.Size = New System.Drawing.Size(383, 23)
		Me.btnReavisos.TabIndex = 4
		Me.btnReavisos.Text = "Reavisos Manual"
		Me.btnReavisos.UseVisualStyleBackColor = True
		'
		'btnTarifaSocial
		'
		Me.btnTarifaSocial.Location = New System.Drawing.Point(6, 23)
		Me.btnTarifaSocial.Name = "btnTarifaSocial"
		Me.btnTarifaSocial.Size = New System.Drawing.Size(383, 23)
		Me.btnTarifaSocial.TabIndex = 5
		Me.btnTarifaSocial.Text = "Tarifa Social"
		Me.btnTarifaSocial.UseVisualStyleBackColor = True
		'
		'grpLogoBanco
		'
		Me.grpLogoBanco.Controls.Add(Me.Label1)
		Me.grpLogoBanco.Controls.Add(Me.txtIdBanco)
		Me.grpLogoBanco.Controls.Add(Me.logoBanco)
		Me.grpLogoBanco.Controls.Add(Me.btnSalvaLogoBanco)
		Me.grpLogoBanco.Enabled = False
		Me.grpLogoBanco.Location = New System.Drawing.Point(12, 12)
		Me.grpLogoBanco.Name = "grpLogoBanco"
		Me.grpLogoBanco.Size = New System.Drawing.Size(395, 90)
		Me.grpLogoBanco.TabIndex = 6
		Me.grpLogoBanco.TabStop = False
		Me.grpLogoBanco.Text = "Adicionar Logo dos Bancos"
		'
		'grpImportarTarifaSocial
		'
		Me.grpImportarTarifaSocial.Controls.Add(Me.btnTarifaSocial)
		Me.grpImportarTarifaSocial.Enabled = False
		Me.grpImportarTarifaSocial.Location = New System.Drawing.Point(12, 108)
		Me.grpImportarTarifaSocial.Name = "grpImportarTarifaSocial"
		Me.grpImportarTarifaSocial.Size = New System.Drawing.Size(395, 52)
		Me.grpImportarTarifaSocial.TabIndex = 7
		Me.grpImportarTarifaSocial.TabStop = False
		Me.grpImportarTarifaSocial.Text = "Importar Tarifa Social do MelreLia"
		'
		'grpGerarReavisoManual
		'
		Me.grpGerarReavisoManual.Controls.Add(Me.btnReavisos)
		Me.grpGerarReavisoManual.Enabled = False
		Me.grpGerarReavisoManual.Location = New System.Drawing.Point(12, 160)
		Me.grpGerarReavisoManual.Name = "grpGerarReavisoManual"
		Me.grpGerarReavisoManual.Size = New System.Drawing.Size(395, 48)
		Me.grpGerarReavisoManual.TabIndex = 8
		Me.grpGerarReavisoManual.TabStop = False
		Me.grpGerarReavisoManual.Text = "Gerar Reaviso Manualmente"
		'
		'grpCalculaVencimentoFaturas
		'
		Me.grpCalculaVencimentoFaturas.Controls.Add(Me.TableLayoutPanel1)
		Me.grpCalculaVencimentoFaturas.Location = New System.Drawing.Point(12, 214)
		Me.grpCalculaVencimentoFaturas.Name = "grpCalculaVencimentoFaturas"
		Me.grpCalculaVencimentoFaturas.Size = New System.Drawing.Size(395, 211)
		Me.grpCalculaVencimentoFaturas.TabIndex = 9
		Me.grpCalculaVencimentoFaturas.TabStop = False
		Me.grpCalculaVencimentoFaturas.Text = "Calcular Vencimento Faturas"
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.ColumnCount = 2
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel1.Controls.Add(Me.dtpVencimentoReal, 1, 4)
		Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 4)
		Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
		Me.TableLayoutPanel1.Controls.Add(Me.dtpDataApresentacao, 1, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.dtpDataVencimentoPP, 1, 3)
		Me.TableLayoutPanel1.Controls.Add(Me.dtpDataVencimentoNormal, 1, 2)
		Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
		Me.TableLayoutPanel1.Controls.Add(Me.btnCalcularVencimento, 0, 5)
		Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.txtIdentificacaoConsumidor, 1, 0)
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 19)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 6
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(383, 186)
		Me.TableLayoutPanel1.TabIndex = 6
		'
		'dtpVencimentoReal
		'
		Me.dtpVencimentoReal.CustomFormat = "dd/MM/yyyy"
		Me.dtpVencimentoReal.Enabled = False
		Me.dtpVencimentoReal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpVencimentoReal.Location = New System.Drawing.Point(170, 107)
		Me.dtpVencimentoReal.Name = "dtpVencimentoReal"
		Me.dtpVencimentoReal.Size = New System.Drawing.Size(83, 20)
		Me.dtpVencimentoReal.TabIndex = 7
		'
		'Label5
		'
		Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(47, 110)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(117, 13)
		Me.Label5.TabIndex = 6
		Me.Label5.Text = "Data Vencimento Real:"
		'
		'Label3
		'
		Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(36, 58)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(128, 13)
		Me.Label3.TabIndex = 2
		Me.Label3.Text = "Data Vencimento Normal:"
		'
		'dtpDataApresentacao
		'
		Me.dtpDataApresentacao.CustomFormat = "dd/MM/yyyy"
		Me.dtpDataApresentacao.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpDataApresentacao.Location = New System.Drawing.Point(170, 29)
		Me.dtpDataApresentacao.Name = "dtpDataApresentacao"
		Me.dtpDataApresentacao.Size = New System.Drawing.Size(83, 20)
		Me.dtpDataApresentacao.TabIndex = 1
		'
		'dtpDataVencimentoPP
		'
		Me.dtpDataVencimentoPP.CustomFormat = "dd/MM/yyyy"
		Me.dtpDataVencimentoPP.Enabled = False
		Me.dtpDataVencimentoPP.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpDataVencimentoPP.Location = New System.Drawing.Point(170, 81)
		Me.dtpDataVencimentoPP.Name = "dtpDataVencimentoPP"
		Me.dtpDataVencimentoPP.Size = New System.Drawing.Size(83, 20)
		Me.dtpDataVencimentoPP.TabIndex = 5
		'
		'dtpDataVencimentoNormal
		'
		Me.dtpDataVencimentoNormal.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.dtpDataVencimentoNormal.CustomFormat = "dd/MM/yyyy"
		Me.dtpDataVencimentoNormal.Enabled = False
		Me.dtpDataVencimentoNormal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpDataVencimentoNormal.Location = New System.Drawing.Point(170, 55)
		Me.dtpDataVencimentoNormal.Name = "dtpDataVencimentoNormal"
		Me.dtpDataVencimentoNormal.Size = New System.Drawing.Size(83, 20)
		Me.dtpDataVencimentoNormal.TabIndex = 3
		'
		'Label2
		'
		Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(62, 32)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(102, 13)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "Data Apresentação:"
		'
		'Label4
		'
		Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(3, 84)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(161, 13)
		Me.Label4.TabIndex = 4
		Me.Label4.Text = "Data Vencimento Poder Publico:"
		'
		'btnCalcularVencimento
		'
		Me.TableLayoutPanel1.SetColumnSpan(Me.btnCalcularVencimento, 2)
		Me.btnCalcularVencimento.Dock = System.Windows.Forms.DockStyle.Fill
		Me.btnCalcularVencimento.Location = New System.Drawing.Point(3, 133)
		Me.btnCalcularVencimento.Name = "btnCalcularVencimento"
		Me.btnCalcularVencimento.Size = New System.Drawing.Size(377, 50)
		Me.btnCalcularVencimento.TabIndex = 8
		Me.btnCalcularVencimento.Text = "Calcular Vencimentos"
		Me.btnCalcularVencimento.UseVisualStyleBackColor = True
		'
		'Label6
		'
		Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label6.AutoSize = True
		Me.Label6.Location = New System.Drawing.Point(38, 6)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(126, 13)
		Me.Label6.TabIndex = 9
		Me.Label6.Text = "Identificação Consumidor"
		'
		'txtIdentificacaoConsumidor
		'
		Me.txtIdentificacaoConsumidor.Dock = System.Windows.Forms.DockStyle.Fill
		Me.txtIdentificacaoConsumidor.Location = New System.Drawing.Point(170, 3)
		Me.txtIdentificacaoConsumidor.Name = "txtIdentificacaoConsumidor"
		Me.txtIdentificacaoConsumidor.Size = New System.Drawing.Size(210, 20)
		Me.txtIdentificacaoConsumidor.TabIndex = 10
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.TableLayoutPanel2)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 431)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(395, 130)
		Me.GroupBox1.TabIndex = 10
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "E-mail Auth2.0"
		'
		'TableLayoutPanel2
		'
		Me.TableLayoutPanel2.ColumnCount = 3
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
		Me.TableLayoutPanel2.Controls.Add(Me.lblRemetente, 0, 1)
		Me.TableLayoutPanel2.Controls.Add(Me.lblDestinatario, 0, 2)
		Me.TableLayoutPanel2.Controls.Add(Me.TextBox1, 1, 1)
		Me.TableLayoutPanel2.Controls.Add(Me.TextBox2, 1, 2)
		Me.TableLayoutPanel2.Controls.Add(Me.btnEmailTeste, 2, 3)
		Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 16)
		Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
		Me.TableLayoutPanel2.RowCount = 4
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.TableLayoutPanel2.Size = New System.Drawing.Size(389, 111)
		Me.TableLayoutPanel2.TabIndex = 0
		'
		'lblRemetente
		'
		Me.lblRemetente.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.lblRemetente.AutoSize = True
		Me.lblRemetente.Location = New System.Drawing.Point(3, 6)
		Me.lblRemetente.Name = "lblRemetente"
		Me.lblRemetente.Size = New System.Drawing.Size(65, 13)
		Me.lblRemetente.TabIndex = 0
		Me.lblRemetente.Text = "Remetente: "
		'
		'lblDestinatario
		'
		Me.lblDestinatario.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.lblDestinatario.AutoSize = True
		Me.lblDestinatario.Location = New System.Drawing.Point(3, 32)
		Me.lblDestinatario.Name = "lblDestinatario"
		Me.lblDestinatario.Size = New System.Drawing.Size(66, 13)
		Me.lblDestinatario.TabIndex = 1
		Me.lblDestinatario.Text = "Destinatario:"
		'
		'TextBox1
		'
		Me.TableLayoutPanel2.SetColumnSpan(Me.TextBox1, 2)
		Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TextBox1.Location = New System.Drawing.Point(75, 3)
		Me.TextBox1.Name = "TextBox1"
		Me.TextBox1.Size = New System.Drawing.Size(311, 20)
		Me.TextBox1.TabIndex = 2
		'
		'TextBox2
		'
		Me.TableLayoutPanel2.SetColumnSpan(Me.TextBox2, 2)
		Me.TextBox2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TextBox2.Location = New System.Drawing.Point(75, 29)
		Me.TextBox2.Name = "TextBox2"
		Me.TextBox2.Size = New System.Drawing.Size(311, 20)
		Me.TextBox2.TabIndex = 3
		'
		'btnEmailTeste
		'
		Me.btnEmailTeste.Location = New System.Drawing.Point(301, 55)
		Me.btnEmailTeste.Name = "btnEmailTeste"
		Me.btnEmailTeste.Size = New System.Drawing.Size(75, 23)
		Me.btnEmailTeste.TabIndex = 4
		Me.btnEmailTeste.Text = "Enviar Teste"
		Me.btnEmailTeste.UseVisualStyleBackColor = True
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.btnAtualizarCodigoBarras)
		Me.GroupBox2.Location = New System.Drawing.Point(12, 567)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(395, 56)
		Me.GroupBox2.TabIndex = 11
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Atualizar Codigo Barras"
		'
		'btnAtualizarCodigoBarras
		'
		Me.btnAtualizarCodigoBarras.Location = New System.Drawing.Point(12, 19)
		Me.btnAtualizarCodigoBarras.Name = "btnAtualizarCodigoBarras"
		Me.btnAtualizarCodigoBarras.Size = New System.Drawing.Size(374, 23)
		Me.btnAtualizarCodigoBarras.TabIndex = 0
		Me.btnAtualizarCodigoBarras.Text = "Button1"
		Me.btnAtualizarCodigoBarras.UseVisualStyleBackColor = True
		'
		'GroupBox3
		'
		Me.GroupBox3.Controls.Add(Me.Button1)
		Me.GroupBox3.Location = New System.Drawing.Point(413, 12)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(391, 53)
		Me.GroupBox3.TabIndex = 12
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Multa/Juros"
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(6, 19)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(379, 23)
		Me.Button1.TabIndex = 1
		Me.Button1.Text = "Button1"
		Me.Button1.UseVisualStyleBackColor = True
		'
		'GroupBox4
		'
		Me.GroupBox4.Controls.Add(Me.Button2)
		Me.GroupBox4.Location = New System.Drawing.Point(413, 71)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.Size = New System.Drawing.Size(391, 53)
		Me.GroupBox4.TabIndex = 13
		Me.GroupBox4.TabStop = False
		Me.GroupBox4.Text = "Atualizar Pix"
		'
		'Button2
		'
		Me.Button2.Location = New System.Drawing.Point(6, 19)
		Me.Button2.Name = "Button2"
		Me.Button2.Size = New System.Drawing.Size(379, 23)
		Me.Button2.TabIndex = 1
		Me.Button2.Text = "Atualizar"
		Me.Button2.UseVisualStyleBackColor = True
		'
		'GroupBox5
		'
		Me.GroupBox5.Controls.Add(Me.Button3)
		Me.GroupBox5.Location = New System.Drawing.Point(419, 130)
		Me.GroupBox5.Name = "GroupBox5"
		Me.GroupBox5.Size = New System.Drawing.Size(391, 53)
		Me.GroupBox5.TabIndex = 14
		Me.GroupBox5.TabStop = False
		Me.GroupBox5.Text = "Cancelar Pix"
		'
		'Button3
		'
		Me.Button3.Location = New System.Drawing.Point(6, 19)
		Me.Button3.Name = "Button3"
		Me.Button3.Size = New System.Drawing.Size(379, 23)
		Me.Button3.TabIndex = 1
		Me.Button3.Text = "Cancelar"
		Me.Button3.UseVisualStyleBackColor = True
		'
		'GroupBox6
		'
		Me.GroupBox6.Controls.Add(Me.btnImprimirNF3e)
		Me.GroupBox6.Location = New System.Drawing.Point(419, 189)
		Me.GroupBox6.Name = "GroupBox6"
		Me.GroupBox6.Size = New System.Drawing.Size(391, 53)
		Me.GroupBox6.TabIndex = 15
		Me.GroupBox6.TabStop = False
		Me.GroupBox6.Text = "Imprimir NF3e"
		'
		'btnImprimirNF3e
		'
		Me.btnImprimirNF3e.Location = New System.Drawing.Point(6, 19)
		Me.btnImprimirNF3e.Name = "btnImprimirNF3e"
		Me.btnImprimirNF3e.Size = New System.Drawing.Size(379, 23)
		Me.btnImprimirNF3e.TabIndex = 1
		Me.btnImprimirNF3e.Text = "Imprimir"
		Me.btnImprimirNF3e.UseVisualStyleBackColor = True
		'
		'GroupBox7
		'
		Me.GroupBox7.Controls.Add(Me.btnGerarScript)
		Me.GroupBox7.Location = New System.Drawing.Point(419, 248)
		Me.GroupBox7.Name = "GroupBox7"
		Me.GroupBox7.Size = New System.Drawing.Size(391, 53)
		Me.GroupBox7.TabIndex = 16
		Me.GroupBox7.TabStop = False
		Me.GroupBox7.Text = "Script Fatwin x Fatf"
		'
		'btnGerarScript
		'
		Me.btnGerarScript.Location = New System.Drawing.Point(6, 19)
		Me.btnGerarScript.Name = "btnGerarScript"
		Me.btnGerarScript.Size = New System.Drawing.Size(379, 23)
		Me.btnGerarScript.TabIndex = 1
		Me.btnGerarScript.Text = "Gerar Script"
		Me.btnGerarScript.UseVisualStyleBackColor = True
		'
		'GroupBox8
		'
		Me.GroupBox8.Controls.Add(Me.btnArrecadacaoAntigo)
		Me.GroupBox8.Location = New System.Drawing.Point(419, 307)
		Me.GroupBox8.Name = "GroupBox8"
		Me.GroupBox8.Size = New System.Drawing.Size(391, 53)
		Me.GroupBox8.TabIndex = 17
		Me.GroupBox8.TabStop = False
		Me.GroupBox8.Text = "Arrecadação"
		'
		'btnArrecadacaoAntigo
		'
		Me.btnArrecadacaoAntigo.Location = New System.Drawing.Point(6, 19)
		Me.btnArrecadacaoAntigo.Name = "btnArrecadacaoAntigo"
		Me.btnArrecadacaoAntigo.Size = New System.Drawing.Size(379, 23)
		Me.btnArrecadacaoAntigo.TabIndex = 1
		Me.btnArrecadacaoAntigo.Text = "Abrir Tela Arrecadação Antigo"
		Me.btnArrecadacaoAntigo.UseVisualStyleBackColor = True
		'
		'grpAtualizarBoleto
		'
		Me.grpAtualizarBoleto.Controls.Add(Me.btnAtualizarBoleto)
		Me.grpAtualizarBoleto.Location = New System.Drawing.Point(419, 366)
		Me.grpAtualizarBoleto.Name = "grpAtualizarBoleto"
		Me.grpAtualizarBoleto.Size = New System.Drawing.Size(391, 59)
		Me.grpAtualizarBoleto.TabIndex = 18
		Me.grpAtualizarBoleto.TabStop = False
		Me.grpAtualizarBoleto.Text = "Atualizar Boleto"
		'
		'btnAtualizarBoleto
		'
		Me.btnAtualizarBoleto.Location = New System.Drawing.Point(6, 19)
		Me.btnAtualizarBoleto.Name = "btnAtualizarBoleto"
		Me.btnAtualizarBoleto.Size = New System.Drawing.Size(379, 23)
		Me.btnAtualizarBoleto.TabIndex = 2
		Me.btnAtualizarBoleto.Text = "Atualizar Boleto"
		Me.btnAtualizarBoleto.UseVisualStyleBackColor = True
		'
		'GroupBox9
		'
		Me.GroupBox9.Controls.Add(Me.btnBaixarNF3e)
		Me.GroupBox9.Location = New System.Drawing.Point(419, 431)
		Me.GroupBox9.Name = "GroupBox9"
		Me.GroupBox9.Size = New System.Drawing.Size(391, 61)
		Me.GroupBox9.TabIndex = 19
		Me.GroupBox9.TabStop = False
		Me.GroupBox9.Text = "Baixar NF3e"
		'
		'btnBaixarNF3e
		'
		Me.btnBaixarNF3e.Location = New System.Drawing.Point(6, 19)
		Me.btnBaixarNF3e.Name = "btnBaixarNF3e"
		Me.btnBaixarNF3e.Size = New System.Drawing.Size(379, 23)
		Me.btnBaixarNF3e.TabIndex = 2
		Me.btnBaixarNF3e.Text = "Baixar NF3e"
		Me.btnBaixarNF3e.UseVisualStyleBackColor = True
		'
		'GroupBox10
		'
		Me.GroupBox10.Controls.Add(Me.Button4)
		Me.GroupBox10.Location = New System.Drawing.Point(419, 498)
		Me.GroupBox10.Name = "GroupBox10"
		Me.GroupBox10.Size = New System.Drawing.Size(391, 61)
		Me.GroupBox10.TabIndex = 20
		Me.GroupBox10.TabStop = False
		Me.GroupBox10.Text = "Teste Versão Arquivo"
		'
		'Button4
		'
		Me.Button4.Location = New System.Drawing.Point(6, 19)
		Me.Button4.Name = "Button4"
		Me.Button4.Size = New System.Drawing.Size(379, 23)
		Me.Button4.TabIndex = 2
		Me.Button4.Text = "testar"
		Me.Button4.UseVisualStyleBackColor = True
		'
		'GroupBox11
		'
		Me.GroupBox11.Controls.Add(Me.Button5)
		Me.GroupBox11.Location = New System.Drawing.Point(419, 567)
		Me.GroupBox11.Name = "GroupBox11"
		Me.GroupBox11.Size = New System.Drawing.Size(391, 61)
		Me.GroupBox11.TabIndex = 21
		Me.GroupBox11.TabStop = False
		Me.GroupBox11.Text = "Monta Select NF3e"
		'
		'Button5
		'
		Me.Button5.Location = New System.Drawing.Point(6, 19)
		Me.Button5.Name = "Button5"
		Me.Button5.Size = New System.Drawing.Size(379, 23)
		Me.Button5.TabIndex = 2
		Me.Button5.Text = "Montar Consulta Por Classe"
		Me.Button5.UseVisualStyleBackColor = True
		'
		'frmTeste_Funcoes
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(816, 691)
		Me.Controls.Add(Me.GroupBox11)
		Me.Controls.Add(Me.GroupBox10)
		Me.Controls.Add(Me.GroupBox9)
		Me.Controls.Add(Me.grpAtualizarBoleto)
		Me.Controls.Add(Me.GroupBox8)
		Me.Controls.Add(Me.GroupBox7)
		Me.Controls.Add(Me.GroupBox6)
		Me.Controls.Add(Me.GroupBox5)
		Me.Controls.Add(Me.GroupBox4)
		Me.Controls.Add(Me.GroupBox3)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.grpCalculaVencimentoFaturas)
		Me.Controls.Add(Me.grpGerarReavisoManual)
		Me.Controls.Add(Me.grpImportarTarifaSocial)
		Me.Controls.Add(Me.grpLogoBanco)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmTeste_Funcoes"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Teste"
		CType(Me.logoBanco, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grpLogoBanco.ResumeLayout(False)
		Me.grpLogoBanco.PerformLayout()
		Me.grpImportarTarifaSocial.ResumeLayout(False)
		Me.grpGerarReavisoManual.ResumeLayout(False)
		Me.grpCalculaVencimentoFaturas.ResumeLayout(False)
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.TableLayoutPanel1.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.TableLayoutPanel2.ResumeLayout(False)
		Me.TableLayoutPanel2.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox4.ResumeLayout(False)
		Me.GroupBox5.ResumeLayout(False)
		Me.GroupBox6.ResumeLayout(False)
		Me.GroupBox7.ResumeLayout(False)
		Me.GroupBox8.ResumeLayout(False)
		Me.grpAtualizarBoleto.ResumeLayout(False)
		Me.GroupBox9.ResumeLayout(False)
		Me.GroupBox10.ResumeLayout(False)
		Me.GroupBox11.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
