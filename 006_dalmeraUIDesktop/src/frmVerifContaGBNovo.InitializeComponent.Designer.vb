Partial Class frmVerifContaGBNovo
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVerifContaGBNovo))
        Me.btn_Refaturamento_Imprimr_Fatura = New System.Windows.Forms.Button()
        Me.btn_Refaturamento_Fatura_Final_Fechar = New System.Windows.Forms.Button()
        Me.btn_Refaturamento_Calcular = New System.Windows.Forms.Button()
        Me.txt_Refaturamento_Estado_Nota_Fiscal = New System.Windows.Forms.TextBox()
        Me.mfg_Refaturamento_Dados_Itens = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.gbx_Refaturamento_Datas_Nota_Fiscal = New System.Windows.Forms.GroupBox()
        Me.txt_Refaturamento_Data_Vencimento = New System.Windows.Forms.TextBox()
        Me.txt_Refaturamento_Data_Leitura_Anterior = New System.Windows.Forms.TextBox()
        Me.txt_Refaturamento_Data_Leitura_Atual = New System.Windows.Forms.TextBox()
        Me.lbl_Refaturamento_Data_Vencimento = New System.Windows.Forms.Label()
        Me.lbl_Refaturamento_Data_Leitura_Anterior = New System.Windows.Forms.Label()
        Me.lbl_Refaturamento_Data_Leitura_Atual = New System.Windows.Forms.Label()
        Me.txt_Refaturamento_Numero_Nota_Fiscal = New System.Windows.Forms.TextBox()
        Me.btn_Refaturamento_Busca_Nota_Fiscal = New System.Windows.Forms.Button()
        Me.txt_Refaturamento_Mes_Ano_Nota_Fiscal = New System.Windows.Forms.TextBox()
        Me.txt_Refaturamento_Nome_Unidade_Consumidora = New System.Windows.Forms.TextBox()
        Me.txt_Refaturamento_Conta = New System.Windows.Forms.TextBox()
        Me.txt_Refaturamento_Livro = New System.Windows.Forms.TextBox()
        Me.txt_Refaturamento_Zona = New System.Windows.Forms.TextBox()
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal = New System.Windows.Forms.GroupBox()
        Me.txt_Refaturamento_Consumo = New System.Windows.Forms.TextBox()
        Me.txt_Refaturamento_Leitura_Anterior = New System.Windows.Forms.TextBox()
        Me.txt_Refaturamento_Leitura_Atual = New System.Windows.Forms.TextBox()
        Me.lbl_Refaturamento_Consumo = New System.Windows.Forms.Label()
        Me.lbl_Refaturamento_Leitura_Anterior = New System.Windows.Forms.Label()
        Me.lbl_Refaturamento_Leitura_Atual = New System.Windows.Forms.Label()
        Me.lbl_Refaturamento_Informacao_Fatura = New System.Windows.Forms.Label()
        Me.lbl_Refaturamento_Mes_Ano_Fatura = New System.Windows.Forms.Label()
        Me.lbl_Refaturamento_Numero_Fatura = New System.Windows.Forms.Label()
        Me.txt_Fatura_Final_Situacao_Unidade_Consumidora = New System.Windows.Forms.TextBox()
        Me.txt_Fatura_Final_Estado_Nota_Fiscal = New System.Windows.Forms.TextBox()
        Me.txt_Fatura_Final_Mes_Ano_Nota_Fiscal = New System.Windows.Forms.TextBox()
        Me.txt_Fatura_Final_Numero_Nota_Fiscal = New System.Windows.Forms.TextBox()
        Me.txt_Fatura_Final_Nome_Unidade_Consumidora = New System.Windows.Forms.TextBox()
        Me.btn_Fatura_Final_Busca_Nota_Fiscal = New System.Windows.Forms.Button()
        Me.txt_Fatura_Final_Conta = New System.Windows.Forms.TextBox()
        Me.txt_Fatura_Final_Livro = New System.Windows.Forms.TextBox()
        Me.txt_Fatura_Final_Zona = New System.Windows.Forms.TextBox()
        Me.txt_Fatura_Final_Leitura_Atual = New System.Windows.Forms.TextBox()
        Me.txt_Fatura_Final_Leitura_Anterior = New System.Windows.Forms.TextBox()
        Me.txt_Fatura_Final_Consumo = New System.Windows.Forms.TextBox()
        Me.lbl_Fatura_Final_Consumo = New System.Windows.Forms.Label()
        Me.lbl_Fatura_Final_Informacao_Fatura = New System.Windows.Forms.Label()
        Me.lbl_Fatura_Final_Informacao = New System.Windows.Forms.Label()
        Me.dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico = New System.Windows.Forms.DateTimePicker()
        Me.gbx_Refaturamento_Fatura_Final_Consumo_Leitura = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtLeitAtualReverso = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLeitAntReverso = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtReversoEnv = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtReversoRec = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtResiduo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtReversoRes = New System.Windows.Forms.TextBox()
        Me.lblReversoRes = New System.Windows.Forms.Label()
        Me.txtReverso = New System.Windows.Forms.TextBox()
        Me.lblReverso = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_Refaturamento_fase = New System.Windows.Forms.TextBox()
        Me.txt_Refaturamento_email = New System.Windows.Forms.TextBox()
        Me.chk_Refaturamento_Fatura_Final_Calcula_Credito_Devolver = New System.Windows.Forms.CheckBox()
        Me.txt_Refaturamento_Fatura_Final_Faturado = New System.Windows.Forms.TextBox()
        Me.txt_Refaturamento_Fatura_Final_Dias_Consumo = New System.Windows.Forms.TextBox()
        Me.txt_Refaturamento_Fatura_Final_Constante = New System.Windows.Forms.TextBox()
        Me.txt_Refaturamento_Fatura_Final_Consumo = New System.Windows.Forms.TextBox()
        Me.txt_Refaturamento_Fatura_Final_Leitura_Anterior = New System.Windows.Forms.TextBox()
        Me.txt_Refaturamento_Fatura_Final_Leitura_Atual = New System.Windows.Forms.TextBox()
        Me.lbl_Refaturamento_Fatura_Final_Faturado = New System.Windows.Forms.Label()
        Me.lbl_Refaturamento_Fatura_Final_Dias_Consumo = New System.Windows.Forms.Label()
        Me.lbl_Refaturamento_Fatura_Final_Constante = New System.Windows.Forms.Label()
        Me.lbl_Refaturamento_Fatura_Final_Consumo = New System.Windows.Forms.Label()
        Me.lbl_Refaturamento_Fatura_Final_Leitura_Anterior = New System.Windows.Forms.Label()
        Me.lbl_Refaturamento_Fatura_Final_Leitura_Atual = New System.Windows.Forms.Label()
        Me.gbx_Datas_Refaturamento_Fatura_Final = New System.Windows.Forms.GroupBox()
        Me.lbl_ReFaturamento_Fatura_Final_Data_Leitura_Atual = New System.Windows.Forms.Label()
        Me.lbl_ReFaturamento_Fatura_Final_Data_Faturamento = New System.Windows.Forms.Label()
        Me.dtp_ReFaturamento_Fatura_Final_Data_Proxima_Leitura = New System.Windows.Forms.DateTimePicker()
        Me.lbl_ReFaturamento_Fatura_Final_Data_Vencimento = New System.Windows.Forms.Label()
        Me.lbl_ReFaturamento_Fatura_Final_Data_Apresenta = New System.Windows.Forms.Label()
        Me.dtp_ReFaturamento_Fatura_Final_Data_Leitura_Anterior = New System.Windows.Forms.DateTimePicker()
        Me.lbl_ReFaturamento_Fatura_Final_Data_Proxima_Leitura = New System.Windows.Forms.Label()
        Me.lbl_ReFaturamento_Fatura_Final_Data_Leitura_Anterior = New System.Windows.Forms.Label()
        Me.dtp_ReFaturamento_Fatura_Final_Data_Vencimento = New System.Windows.Forms.DateTimePicker()
        Me.dtp_ReFaturamento_Fatura_Final_Data_Faturamento = New System.Windows.Forms.DateTimePicker()
        Me.dtp_ReFaturamento_Fatura_Final_Data_Leitura_Atual = New System.Windows.Forms.DateTimePicker()
        Me.dtp_ReFaturamento_Fatura_Final_Data_Apresenta = New System.Windows.Forms.DateTimePicker()
        Me.dtp_Faturamento_Normal_Data_Proxima_Leitura = New System.Windows.Forms.DateTimePicker()
        Me.dtp_Faturamento_Normal_Data_Vencimento = New System.Windows.Forms.DateTimePicker()
        Me.dtp_Faturamento_Normal_Data_Apresenta = New System.Windows.Forms.DateTimePicker()
        Me.dtp_Faturamento_Normal_Data_Faturamento = New System.Windows.Forms.DateTimePicker()
        Me.dtp_Faturamento_Normal_Data_Leitura_Anterior = New System.Windows.Forms.DateTimePicker()
        Me.dtp_Faturamento_Normal_Individual_Leitura_Atual = New System.Windows.Forms.DateTimePicker()
        Me.btn_Faturamento_Normal_Processar = New System.Windows.Forms.Button()
        Me.btn_Faturamento_Normal_Fechar = New System.Windows.Forms.Button()
        Me.btn_Faturamento_Normal_Imprimir = New System.Windows.Forms.Button()
        Me.gbx_Faturamento_Normal_Tipo = New System.Windows.Forms.GroupBox()
        Me.rbt_Faturamento_Normal_Por_Selecao_Rota = New System.Windows.Forms.RadioButton()
        Me.rbt_Faturamento_Normal_Individual = New System.Windows.Forms.RadioButton()
        Me.rbt_Faturamento_Normal_Por_Rota = New System.Windows.Forms.RadioButton()
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras = New System.Windows.Forms.GroupBox()
        Me.txt_Faturamento_Normal_Total_Consumidores_Cortados = New System.Windows.Forms.TextBox()
        Me.txt_Faturamento_Normal_Total_Efetivos_Geral = New System.Windows.Forms.TextBox()
        Me.txt_Faturamento_Normal_Total_Leituras_Geral = New System.Windows.Forms.TextBox()
        Me.txt_Faturamento_Normal_Total_Consumidores_Geral = New System.Windows.Forms.TextBox()
        Me.txt_Faturamento_Normal_Total_Leituras_Cortados = New System.Windows.Forms.TextBox()
        Me.txt_Faturamento_Normal_Total_Efetivos_Cortados = New System.Windows.Forms.TextBox()
        Me.txt_Faturamento_Normal_Total_Efetivos_Desligados = New System.Windows.Forms.TextBox()
        Me.txt_Faturamento_Normal_Total_Leituras_Desligados = New System.Windows.Forms.TextBox()
        Me.txt_Faturamento_Normal_Total_Consumidores_Desligados = New System.Windows.Forms.TextBox()
        Me.txt_Faturamento_Normal_Total_Consumidores_Ligados = New System.Windows.Forms.TextBox()
        Me.txt_Faturamento_Normal_Total_Leituras_Ligados = New System.Windows.Forms.TextBox()
        Me.txt_Faturamento_Normal_Total_Efetivos_Ligados = New System.Windows.Forms.TextBox()
        Me.lbl_Faturamento_Normal_Total_Cortados = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Total_Geral = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Total_Desligados = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Total_Ligados = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Total_Consumidores = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Total_Leituras = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Total_Efetivos = New System.Windows.Forms.Label()
        Me.gbx_Datas_Faturamento_Normal = New System.Windows.Forms.GroupBox()
        Me.lbl_Faturamento_Normal_Data_Leitura_Anterior = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Data_Vencimentoo_Poder_Publico = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Data_Proxima_Leitura = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Data_Apresenta = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Data_Vencimento = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Data_Faturamento = New System.Windows.Forms.Label()
        Me.mfg_GradeItensTarifab = New AxMSFlexGridLib.AxMSFlexGrid()
        Me.btn_Faturamento_Normal_Analizar = New System.Windows.Forms.Button()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.gbx_Faturamento_Normal_Lista_Avisos = New System.Windows.Forms.GroupBox()
        Me.lsb_Faturamento_Normal_Avisos = New System.Windows.Forms.ListBox()
        Me.txt_Faturamento_Normal_Total_Faturas = New System.Windows.Forms.TextBox()
        Me.txt_Faturamento_Normal_Total_Avisos = New System.Windows.Forms.TextBox()
        Me.txt_Faturamento_Normal_Total_Erros = New System.Windows.Forms.TextBox()
        Me.btn_Faturamento_Normal_Imprimir_Avisos = New System.Windows.Forms.Button()
        Me.lbl_Faturamento_Normal_Total_Faturas = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Total_Avisos = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Total_Erros = New System.Windows.Forms.Label()
        Me.txt_Faturamento_Normal_Individual_Leittura_Atual = New System.Windows.Forms.TextBox()
        Me.txt_Faturamento_Normal_Individual_Leitura_Anterior = New System.Windows.Forms.TextBox()
        Me.chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade = New System.Windows.Forms.CheckBox()
        Me.btn_Faturamento_Normal_Individual_Buscar = New System.Windows.Forms.Button()
        Me.txt_Faturamento_Normal_Individual_Zona = New System.Windows.Forms.TextBox()
        Me.txt_Faturamento_Normal_Individual_Livro = New System.Windows.Forms.TextBox()
        Me.txt_Faturamento_Normal_Individual_Conta = New System.Windows.Forms.TextBox()
        Me.lbl_Faturamento_Normal_Individual_Data_Leitura_Atual = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Individual_Leitura_Anterior = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Individual_leitura_Atual = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Individual_ZLC = New System.Windows.Forms.Label()
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio = New System.Windows.Forms.ComboBox()
        Me.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino = New System.Windows.Forms.ComboBox()
        Me.btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar = New System.Windows.Forms.Button()
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Inicio = New System.Windows.Forms.Label()
        Me.lbl_Faturamento_Normal_Por_Faixa_Rotas_Termino = New System.Windows.Forms.Label()
        Me.lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados = New System.Windows.Forms.ListView()
        Me.btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblPerc = New System.Windows.Forms.Label()
        Me.tb_Faturamento_Normal_Faturar = New System.Windows.Forms.TabControl()
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Rota = New System.Windows.Forms.TabPage()
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota = New System.Windows.Forms.TabPage()
        Me.tb_Faturamento_Normal_Faturar_tp_Individual = New System.Windows.Forms.TabPage()
        Me.tb_Faturamento = New System.Windows.Forms.TabControl()
        Me.tb_Faturamento_tp_Normal = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chk_Faturamento_Normal_Acima = New System.Windows.Forms.CheckBox()
        Me.gbx_Faturamento_Normal_Calcular_Somente = New System.Windows.Forms.GroupBox()
        Me.chkGDDistribuida = New System.Windows.Forms.CheckBox()
        Me.chk_Faturamento_Normal_Somente_Auto_Consumo_Remoto = New System.Windows.Forms.CheckBox()
        Me.chk_Faturamento_Normal_Em_Faturamento = New System.Windows.Forms.CheckBox()
        Me.chk_Faturamento_Normal_Somente_Micro_Geracao = New System.Windows.Forms.CheckBox()
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final = New System.Windows.Forms.TabPage()
        Me.btn_Imprimir_Fatura_Final = New System.Windows.Forms.Button()
        Me.btn_Fatura_Final_Calcular = New System.Windows.Forms.Button()
        Me.tb_Refaturamento_Fatura_Final = New System.Windows.Forms.TabControl()
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt_Fatura_Final_TENSAO = New System.Windows.Forms.TextBox()
        Me.txt_Fatura_Final_NumMED = New System.Windows.Forms.TextBox()
        Me.txt_Fatura_Final_CFOP = New System.Windows.Forms.TextBox()
        Me.txt_Fatura_Final_TA = New System.Windows.Forms.TextBox()
        Me.txt_Fatura_Final_Unid_ID = New System.Windows.Forms.TextBox()
        Me.txt_Fatura_Final_ConsID = New System.Windows.Forms.TextBox()
        Me.gbx_Fatura_Final_Nota_Fiscal = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt_Fatura_Final_Data_Leitura_Atual = New System.Windows.Forms.TextBox()
        Me.lbl_Fatura_Final_Leitura_Anterior = New System.Windows.Forms.Label()
        Me.lbl_Fatura_Final_Leitura_Atual = New System.Windows.Forms.Label()
        Me.txt_Fatura_Final_Data_Leitura_Anterior = New System.Windows.Forms.TextBox()
        Me.txt_Fatura_Final_Data_Vencimento = New System.Windows.Forms.TextBox()
        Me.lbl_Fatura_Final_Data_Leitura_Atual = New System.Windows.Forms.Label()
        Me.lbl_Fatura_Final_Data_Leitua_Anterior = New System.Windows.Forms.Label()
        Me.lbl_Fatura_Final_Data_Vencimento = New System.Windows.Forms.Label()
        Me.tb_Refaturamento_Fatura_Final_Refaturamento = New System.Windows.Forms.TabPage()
        Me.chk_Refaturamento_Pagas = New System.Windows.Forms.CheckBox()
        CType(Me.mfg_Refaturamento_Dados_Itens, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.SuspendLayout()
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.SuspendLayout()
        Me.gbx_Refaturamento_Fatura_Final_Consumo_Leitura.SuspendLayout()
        Me.gbx_Datas_Refaturamento_Fatura_Final.SuspendLayout()
        Me.gbx_Faturamento_Normal_Tipo.SuspendLayout()
        Me.gbx_Faturamento_Normal_Total_Quantidade_Leituras.SuspendLayout()
        Me.gbx_Datas_Faturamento_Normal.SuspendLayout()
        CType(Me.mfg_GradeItensTarifab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbx_Faturamento_Normal_Lista_Avisos.SuspendLayout()
        Me.tb_Faturamento_Normal_Faturar.SuspendLayout()
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Rota.SuspendLayout()
        Me.tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota.SuspendLayout()
        Me.tb_Faturamento_Normal_Faturar_tp_Individual.SuspendLayout()
        Me.tb_Faturamento.SuspendLayout()
        Me.tb_Faturamento_tp_Normal.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbx_Faturamento_Normal_Calcular_Somente.SuspendLayout()
        Me.tb_Faturamento_tp_Refaturamento_Fatura_Final.SuspendLayout()
        Me.tb_Refaturamento_Fatura_Final.SuspendLayout()
        Me.tb_Refaturamento_Fatura_Final_Fatura_Final.SuspendLayout()
        Me.gbx_Fatura_Final_Nota_Fiscal.SuspendLayout()
        Me.tb_Refaturamento_Fatura_Final_Refaturamento.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_Refaturamento_Imprimr_Fatura
        '
        Me.btn_Refaturamento_Imprimr_Fatura.BackColor = System.Drawing.SystemColors.Control
        Me.btn_Refaturamento_Imprimr_Fatura.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_Refaturamento_Imprimr_Fatura.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_Refaturamento_Imprimr_Fatura.Image = My.Resources.Resources.Impressora32x32
        Me.btn_Refaturamento_Imprimr_Fatura.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_Refaturamento_Imprimr_Fatura.Location = New System.Drawing.Point(380, 462)
        Me.btn_Refaturamento_Imprimr_Fatura.Name = "btn_Refaturamento_Imprimr_Fatura"
        Me.btn_Refaturamento_Imprimr_Fatura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_Refaturamento_Imprimr_Fatura.Size = New System.Drawing.Size(73, 57)
        Me.btn_Refaturamento_Imprimr_Fatura.TabIndex = 3
        Me.btn_Refaturamento_Imprimr_Fatura.Text = "Im&primir"
        Me.btn_Refaturamento_Imprimr_Fatura.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Refaturamento_Imprimr_Fatura.UseVisualStyleBackColor = True
        '
        'btn_Refaturamento_Fatura_Final_Fechar
        '
        Me.btn_Refaturamento_Fatura_Final_Fechar.BackColor = System.Drawing.SystemColors.Control
        Me.btn_Refaturamento_Fatura_Final_Fechar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_Refaturamento_Fatura_Final_Fechar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_Refaturamento_Fatura_Final_Fechar.Image = My.Resources.Resources.remove
        Me.btn_Refaturamento_Fatura_Final_Fechar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_Refaturamento_Fatura_Final_Fechar.Location = New System.Drawing.Point(693, 462)
        Me.btn_Refaturamento_Fatura_Final_Fechar.Name = "btn_Refaturamento_Fatura_Final_Fechar"
        Me.btn_Refaturamento_Fatura_Final_Fechar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_Refaturamento_Fatura_Final_Fechar.Size = New System.Drawing.Size(73, 57)
        Me.btn_Refaturamento_Fatura_Final_Fechar.TabIndex = 5
        Me.btn_Refaturamento_Fatura_Final_Fechar.Text = "&Fechar"
        Me.btn_Refaturamento_Fatura_Final_Fechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Refaturamento_Fatura_Final_Fechar.UseVisualStyleBackColor = True
        '
        'btn_Refaturamento_Calcular
        '
        Me.btn_Refaturamento_Calcular.BackColor = System.Drawing.SystemColors.Control
        Me.btn_Refaturamento_Calcular.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_Refaturamento_Calcular.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_Refaturamento_Calcular.Image = My.Resources.Resources.Calc_32x32
        Me.btn_Refaturamento_Calcular.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_Refaturamento_Calcular.Location = New System.Drawing.Point(459, 462)
        Me.btn_Refaturamento_Calcular.Name = "btn_Refaturamento_Calcular"
        Me.btn_Refaturamento_Calcular.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_Refaturamento_Calcular.Size = New System.Drawing.Size(73, 57)
        Me.btn_Refaturamento_Calcular.TabIndex = 4
        Me.btn_Refaturamento_Calcular.Text = "&Calcular."
        Me.btn_Refaturamento_Calcular.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_Refaturamento_Calcular.UseVisualStyleBackColor = True
        '
        'txt_Refaturamento_Estado_Nota_Fiscal
        '
        Me.txt_Refaturamento_Estado_Nota_Fiscal.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Refaturamento_Estado_Nota_Fiscal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Refaturamento_Estado_Nota_Fiscal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Refaturamento_Estado_Nota_Fiscal.Location = New System.Drawing.Point(130, 29)
        Me.txt_Refaturamento_Estado_Nota_Fiscal.MaxLength = 0
        Me.txt_Refaturamento_Estado_Nota_Fiscal.Name = "txt_Refaturamento_Estado_Nota_Fiscal"
        Me.txt_Refaturamento_Estado_Nota_Fiscal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Refaturamento_Estado_Nota_Fiscal.Size = New System.Drawing.Size(150, 21)
        Me.txt_Refaturamento_Estado_Nota_Fiscal.TabIndex = 8
        Me.txt_Refaturamento_Estado_Nota_Fiscal.TabStop = False
        '
        'mfg_Refaturamento_Dados_Itens
        '
        Me.mfg_Refaturamento_Dados_Itens.Location = New System.Drawing.Point(6, 201)
        Me.mfg_Refaturamento_Dados_Itens.Name = "mfg_Refaturamento_Dados_Itens"
        Me.mfg_Refaturamento_Dados_Itens.OcxState = CType(resources.GetObject("mfg_Refaturamento_Dados_Itens.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mfg_Refaturamento_Dados_Itens.Size = New System.Drawing.Size(348, 431)
        Me.mfg_Refaturamento_Dados_Itens.TabIndex = 12
        '
        'gbx_Refaturamento_Datas_Nota_Fiscal
        '
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.BackColor = System.Drawing.SystemColors.Control
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.Controls.Add(Me.txt_Refaturamento_Data_Vencimento)
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.Controls.Add(Me.txt_Refaturamento_Data_Leitura_Anterior)
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.Controls.Add(Me.txt_Refaturamento_Data_Leitura_Atual)
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.Controls.Add(Me.lbl_Refaturamento_Data_Vencimento)
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.Controls.Add(Me.lbl_Refaturamento_Data_Leitura_Anterior)
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.Controls.Add(Me.lbl_Refaturamento_Data_Leitura_Atual)
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.Location = New System.Drawing.Point(6, 74)
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.Name = "gbx_Refaturamento_Datas_Nota_Fiscal"
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.Padding = New System.Windows.Forms.Padding(0)
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.Size = New System.Drawing.Size(275, 62)
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.TabIndex = 10
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.TabStop = False
        Me.gbx_Refaturamento_Datas_Nota_Fiscal.Text = "Datas"
        '
        'txt_Refaturamento_Data_Vencimento
        '
        Me.txt_Refaturamento_Data_Vencimento.AcceptsReturn = True
        Me.txt_Refaturamento_Data_Vencimento.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Refaturamento_Data_Vencimento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Refaturamento_Data_Vencimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Refaturamento_Data_Vencimento.Location = New System.Drawing.Point(186, 32)
        Me.txt_Refaturamento_Data_Vencimento.MaxLength = 0
        Me.txt_Refaturamento_Data_Vencimento.Name = "txt_Refaturamento_Data_Vencimento"
        Me.txt_Refaturamento_Data_Vencimento.ReadOnly = True
        Me.txt_Refaturamento_Data_Vencimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Refaturamento_Data_Vencimento.Size = New System.Drawing.Size(81, 21)
        Me.txt_Refaturamento_Data_Vencimento.TabIndex = 5
        Me.txt_Refaturamento_Data_Vencimento.TabStop = False
        Me.txt_Refaturamento_Data_Vencimento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Refaturamento_Data_Leitura_Anterior
        '
        Me.txt_Refaturamento_Data_Leitura_Anterior.AcceptsReturn = True
        Me.txt_Refaturamento_Data_Leitura_Anterior.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Refaturamento_Data_Leitura_Anterior.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Refaturamento_Data_Leitura_Anterior.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Refaturamento_Data_Leitura_Anterior.Location = New System.Drawing.Point(97, 32)
        Me.txt_Refaturamento_Data_Leitura_Anterior.MaxLength = 0
        Me.txt_Refaturamento_Data_Leitura_Anterior.Name = "txt_Refaturamento_Data_Leitura_Anterior"
        Me.txt_Refaturamento_Data_Leitura_Anterior.ReadOnly = True
        Me.txt_Refaturamento_Data_Leitura_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Refaturamento_Data_Leitura_Anterior.Size = New System.Drawing.Size(81, 21)
        Me.txt_Refaturamento_Data_Leitura_Anterior.TabIndex = 4
        Me.txt_Refaturamento_Data_Leitura_Anterior.TabStop = False
        Me.txt_Refaturamento_Data_Leitura_Anterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Refaturamento_Data_Leitura_Atual
        '
        Me.txt_Refaturamento_Data_Leitura_Atual.AcceptsReturn = True
        Me.txt_Refaturamento_Data_Leitura_Atual.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Refaturamento_Data_Leitura_Atual.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Refaturamento_Data_Leitura_Atual.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Refaturamento_Data_Leitura_Atual.Location = New System.Drawing.Point(8, 32)
        Me.txt_Refaturamento_Data_Leitura_Atual.MaxLength = 0
        Me.txt_Refaturamento_Data_Leitura_Atual.Name = "txt_Refaturamento_Data_Leitura_Atual"
        Me.txt_Refaturamento_Data_Leitura_Atual.ReadOnly = True
        Me.txt_Refaturamento_Data_Leitura_Atual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Refaturamento_Data_Leitura_Atual.Size = New System.Drawing.Size(81, 21)
        Me.txt_Refaturamento_Data_Leitura_Atual.TabIndex = 3
        Me.txt_Refaturamento_Data_Leitura_Atual.TabStop = False
        Me.txt_Refaturamento_Data_Leitura_Atual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_Refaturamento_Data_Vencimento
        '
        Me.lbl_Refaturamento_Data_Vencimento.AutoSize = True
        Me.lbl_Refaturamento_Data_Vencimento.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Refaturamento_Data_Vencimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Refaturamento_Data_Vencimento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Refaturamento_Data_Vencimento.Location = New System.Drawing.Point(195, 18)
        Me.lbl_Refaturamento_Data_Vencimento.Name = "lbl_Refaturamento_Data_Vencimento"
        Me.lbl_Refaturamento_Data_Vencimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Refaturamento_Data_Vencimento.Size = New System.Drawing.Size(62, 13)
        Me.lbl_Refaturamento_Data_Vencimento.TabIndex = 2
        Me.lbl_Refaturamento_Data_Vencimento.Text = "Vencimento"
        '
        'lbl_Refaturamento_Data_Leitura_Anterior
        '
        Me.lbl_Refaturamento_Data_Leitura_Anterior.AutoSize = True
        Me.lbl_Refaturamento_Data_Leitura_Anterior.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Refaturamento_Data_Leitura_Anterior.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Refaturamento_Data_Leitura_Anterior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Refaturamento_Data_Leitura_Anterior.Location = New System.Drawing.Point(114, 18)
        Me.lbl_Refaturamento_Data_Leitura_Anterior.Name = "lbl_Refaturamento_Data_Leitura_Anterior"
        Me.lbl_Refaturamento_Data_Leitura_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Refaturamento_Data_Leitura_Anterior.Size = New System.Drawing.Size(46, 13)
        Me.lbl_Refaturamento_Data_Leitura_Anterior.TabIndex = 1
        Me.lbl_Refaturamento_Data_Leitura_Anterior.Text = "Anterior"
        '
        'lbl_Refaturamento_Data_Leitura_Atual
        '
        Me.lbl_Refaturamento_Data_Leitura_Atual.AutoSize = True
        Me.lbl_Refaturamento_Data_Leitura_Atual.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Refaturamento_Data_Leitura_Atual.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Refaturamento_Data_Leitura_Atual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Refaturamento_Data_Leitura_Atual.Location = New System.Drawing.Point(32, 18)
        Me.lbl_Refaturamento_Data_Leitura_Atual.Name = "lbl_Refaturamento_Data_Leitura_Atual"
        Me.lbl_Refaturamento_Data_Leitura_Atual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Refaturamento_Data_Leitura_Atual.Size = New System.Drawing.Size(32, 13)
        Me.lbl_Refaturamento_Data_Leitura_Atual.TabIndex = 0
        Me.lbl_Refaturamento_Data_Leitura_Atual.Text = "Atual"
        '
        'txt_Refaturamento_Numero_Nota_Fiscal
        '
        Me.txt_Refaturamento_Numero_Nota_Fiscal.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Refaturamento_Numero_Nota_Fiscal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Refaturamento_Numero_Nota_Fiscal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Refaturamento_Numero_Nota_Fiscal.Location = New System.Drawing.Point(55, 6)
        Me.txt_Refaturamento_Numero_Nota_Fiscal.MaxLength = 0
        Me.txt_Refaturamento_Numero_Nota_Fiscal.Name = "txt_Refaturamento_Numero_Nota_Fiscal"
        Me.txt_Refaturamento_Numero_Nota_Fiscal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Refaturamento_Numero_Nota_Fiscal.Size = New System.Drawing.Size(68, 21)
        Me.txt_Refaturamento_Numero_Nota_Fiscal.TabIndex = 1
        Me.txt_Refaturamento_Numero_Nota_Fiscal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btn_Refaturamento_Busca_Nota_Fiscal
        '
        Me.btn_Refaturamento_Busca_Nota_Fiscal.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn_Refaturamento_Busca_Nota_Fiscal.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_Refaturamento_Busca_Nota_Fiscal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btn_Refaturamento_Busca_Nota_Fiscal.Image = My.Resources.Resources.search1
        Me.btn_Refaturamento_Busca_Nota_Fiscal.Location = New System.Drawing.Point(249, 4)
        Me.btn_Refaturamento_Busca_Nota_Fiscal.Name = "btn_Refaturamento_Busca_Nota_Fiscal"
        Me.btn_Refaturamento_Busca_Nota_Fiscal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_Refaturamento_Busca_Nota_Fiscal.Size = New System.Drawing.Size(32, 25)
        Me.btn_Refaturamento_Busca_Nota_Fiscal.TabIndex = 4
        Me.btn_Refaturamento_Busca_Nota_Fiscal.UseVisualStyleBackColor = True
        '
        'txt_Refaturamento_Mes_Ano_Nota_Fiscal
        '
        Me.txt_Refaturamento_Mes_Ano_Nota_Fiscal.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Refaturamento_Mes_Ano_Nota_Fiscal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Refaturamento_Mes_Ano_Nota_Fiscal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Refaturamento_Mes_Ano_Nota_Fiscal.Location = New System.Drawing.Point(188, 6)
        Me.txt_Refaturamento_Mes_Ano_Nota_Fiscal.MaxLength = 0
        Me.txt_Refaturamento_Mes_Ano_Nota_Fiscal.Name = "txt_Refaturamento_Mes_Ano_Nota_Fiscal"
        Me.txt_Refaturamento_Mes_Ano_Nota_Fiscal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Refaturamento_Mes_Ano_Nota_Fiscal.Size = New System.Drawing.Size(55, 21)
        Me.txt_Refaturamento_Mes_Ano_Nota_Fiscal.TabIndex = 3
        Me.txt_Refaturamento_Mes_Ano_Nota_Fiscal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Refaturamento_Nome_Unidade_Consumidora
        '
        Me.txt_Refaturamento_Nome_Unidade_Consumidora.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Refaturamento_Nome_Unidade_Consumidora.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Refaturamento_Nome_Unidade_Consumidora.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Refaturamento_Nome_Unidade_Consumidora.Location = New System.Drawing.Point(6, 51)
        Me.txt_Refaturamento_Nome_Unidade_Consumidora.MaxLength = 0
        Me.txt_Refaturamento_Nome_Unidade_Consumidora.Name = "txt_Refaturamento_Nome_Unidade_Consumidora"
        Me.txt_Refaturamento_Nome_Unidade_Consumidora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Refaturamento_Nome_Unidade_Consumidora.Size = New System.Drawing.Size(275, 21)
        Me.txt_Refaturamento_Nome_Unidade_Consumidora.TabIndex = 9
        Me.txt_Refaturamento_Nome_Unidade_Consumidora.TabStop = False
        '
        'txt_Refaturamento_Conta
        '
        Me.txt_Refaturamento_Conta.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Refaturamento_Conta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Refaturamento_Conta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Refaturamento_Conta.Location = New System.Drawing.Point(72, 29)
        Me.txt_Refaturamento_Conta.MaxLength = 6
        Me.txt_Refaturamento_Conta.Name = "txt_Refaturamento_Conta"
        Me.txt_Refaturamento_Conta.ReadOnly = True
        Me.txt_Refaturamento_Conta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Refaturamento_Conta.Size = New System.Drawing.Size(49, 21)
        Me.txt_Refaturamento_Conta.TabIndex = 7
        Me.txt_Refaturamento_Conta.TabStop = False
        Me.txt_Refaturamento_Conta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Refaturamento_Livro
        '
        Me.txt_Refaturamento_Livro.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Refaturamento_Livro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Refaturamento_Livro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Refaturamento_Livro.Location = New System.Drawing.Point(42, 29)
        Me.txt_Refaturamento_Livro.MaxLength = 2
        Me.txt_Refaturamento_Livro.Name = "txt_Refaturamento_Livro"
        Me.txt_Refaturamento_Livro.ReadOnly = True
        Me.txt_Refaturamento_Livro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Refaturamento_Livro.Size = New System.Drawing.Size(24, 21)
        Me.txt_Refaturamento_Livro.TabIndex = 6
        Me.txt_Refaturamento_Livro.TabStop = False
        Me.txt_Refaturamento_Livro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Refaturamento_Zona
        '
        Me.txt_Refaturamento_Zona.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Refaturamento_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Refaturamento_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Refaturamento_Zona.Location = New System.Drawing.Point(6, 29)
        Me.txt_Refaturamento_Zona.MaxLength = 3
        Me.txt_Refaturamento_Zona.Name = "txt_Refaturamento_Zona"
        Me.txt_Refaturamento_Zona.ReadOnly = True
        Me.txt_Refaturamento_Zona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Refaturamento_Zona.Size = New System.Drawing.Size(30, 21)
        Me.txt_Refaturamento_Zona.TabIndex = 5
        Me.txt_Refaturamento_Zona.TabStop = False
        Me.txt_Refaturamento_Zona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal
        '
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.BackColor = System.Drawing.SystemColors.Control
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.Controls.Add(Me.txt_Refaturamento_Consumo)
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.Controls.Add(Me.txt_Refaturamento_Leitura_Anterior)
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.Controls.Add(Me.txt_Refaturamento_Leitura_Atual)
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.Controls.Add(Me.lbl_Refaturamento_Consumo)
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.Controls.Add(Me.lbl_Refaturamento_Leitura_Anterior)
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.Controls.Add(Me.lbl_Refaturamento_Leitura_Atual)
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.Location = New System.Drawing.Point(6, 138)
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.Name = "gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal"
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.Padding = New System.Windows.Forms.Padding(0)
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.Size = New System.Drawing.Size(275, 62)
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.TabIndex = 11
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.TabStop = False
        Me.gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal.Text = "Consumo/Leitura"
        '
        'txt_Refaturamento_Consumo
        '
        Me.txt_Refaturamento_Consumo.AcceptsReturn = True
        Me.txt_Refaturamento_Consumo.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Refaturamento_Consumo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Refaturamento_Consumo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Refaturamento_Consumo.Location = New System.Drawing.Point(187, 31)
        Me.txt_Refaturamento_Consumo.MaxLength = 0
        Me.txt_Refaturamento_Consumo.Name = "txt_Refaturamento_Consumo"
        Me.txt_Refaturamento_Consumo.ReadOnly = True
        Me.txt_Refaturamento_Consumo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Refaturamento_Consumo.Size = New System.Drawing.Size(81, 21)
        Me.txt_Refaturamento_Consumo.TabIndex = 5
        Me.txt_Refaturamento_Consumo.TabStop = False
        Me.txt_Refaturamento_Consumo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Refaturamento_Leitura_Anterior
        '
        Me.txt_Refaturamento_Leitura_Anterior.AcceptsReturn = True
        Me.txt_Refaturamento_Leitura_Anterior.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Refaturamento_Leitura_Anterior.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Refaturamento_Leitura_Anterior.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Refaturamento_Leitura_Anterior.Location = New System.Drawing.Point(98, 31)
        Me.txt_Refaturamento_Leitura_Anterior.MaxLength = 0
        Me.txt_Refaturamento_Leitura_Anterior.Name = "txt_Refaturamento_Leitura_Anterior"
        Me.txt_Refaturamento_Leitura_Anterior.ReadOnly = True
        Me.txt_Refaturamento_Leitura_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Refaturamento_Leitura_Anterior.Size = New System.Drawing.Size(81, 21)
        Me.txt_Refaturamento_Leitura_Anterior.TabIndex = 4
        Me.txt_Refaturamento_Leitura_Anterior.TabStop = False
        Me.txt_Refaturamento_Leitura_Anterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Refaturamento_Leitura_Atual
        '
        Me.txt_Refaturamento_Leitura_Atual.AcceptsReturn = True
        Me.txt_Refaturamento_Leitura_Atual.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Refaturamento_Leitura_Atual.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Refaturamento_Leitura_Atual.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Refaturamento_Leitura_Atual.Location = New System.Drawing.Point(9, 31)
        Me.txt_Refaturamento_Leitura_Atual.MaxLength = 0
        Me.txt_Refaturamento_Leitura_Atual.Name = "txt_Refaturamento_Leitura_Atual"
        Me.txt_Refaturamento_Leitura_Atual.ReadOnly = True
        Me.txt_Refaturamento_Leitura_Atual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Refaturamento_Leitura_Atual.Size = New System.Drawing.Size(81, 21)
        Me.txt_Refaturamento_Leitura_Atual.TabIndex = 3
        Me.txt_Refaturamento_Leitura_Atual.TabStop = False
        Me.txt_Refaturamento_Leitura_Atual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_Refaturamento_Consumo
        '
        Me.lbl_Refaturamento_Consumo.AutoSize = True
        Me.lbl_Refaturamento_Consumo.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Refaturamento_Consumo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Refaturamento_Consumo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Refaturamento_Consumo.Location = New System.Drawing.Point(202, 17)
        Me.lbl_Refaturamento_Consumo.Name = "lbl_Refaturamento_Consumo"
        Me.lbl_Refaturamento_Consumo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Refaturamento_Consumo.Size = New System.Drawing.Size(51, 13)
        Me.lbl_Refaturamento_Consumo.TabIndex = 2
        Me.lbl_Refaturamento_Consumo.Text = "Consumo"
        '
        'lbl_Refaturamento_Leitura_Anterior
        '
        Me.lbl_Refaturamento_Leitura_Anterior.AutoSize = True
        Me.lbl_Refaturamento_Leitura_Anterior.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Refaturamento_Leitura_Anterior.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Refaturamento_Leitura_Anterior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Refaturamento_Leitura_Anterior.Location = New System.Drawing.Point(115, 17)
        Me.lbl_Refaturamento_Leitura_Anterior.Name = "lbl_Refaturamento_Leitura_Anterior"
        Me.lbl_Refaturamento_Leitura_Anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Refaturamento_Leitura_Anterior.Size = New System.Drawing.Size(46, 13)
        Me.lbl_Refaturamento_Leitura_Anterior.TabIndex = 1
        Me.lbl_Refaturamento_Leitura_Anterior.Text = "Anterior"
        '
        'lbl_Refaturamento_Leitura_Atual
        '
        Me.lbl_Refaturamento_Leitura_Atual.AutoSize = True
        Me.lbl_Refaturamento_Leitura_Atual.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Refaturamento_Leitura_Atual.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Refaturamento_Leitura_Atual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Refaturamento_Leitura_Atual.Location = New System.Drawing.Point(33, 17)
        Me.lbl_Refaturamento_Leitura_Atual.Name = "lbl_Refaturamento_Leitura_Atual"
        Me.lbl_Refaturamento_Leitura_Atual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Refaturamento_Leitura_Atual.Size = New System.Drawing.Size(32, 13)
        Me.lbl_Refaturamento_Leitura_Atual.TabIndex = 0
        Me.lbl_Refaturamento_Leitura_Atual.Text = "Atual"
        '
        'lbl_Refaturamento_Informacao_Fatura
        '
        Me.lbl_Refaturamento_Informacao_Fatura.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Refaturamento_Informacao_Fatura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Refaturamento_Informacao_Fatura.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Refaturamento_Informacao_Fatura.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl_Refaturamento_Informacao_Fatura.Location = New System.Drawing.Point(6, 363)
        Me.lbl_Refaturamento_Informacao_Fatura.Name = "lbl_Refaturamento_Informacao_Fatura"
        Me.lbl_Refaturamento_Informacao_Fatura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Refaturamento_Informacao_Fatura.Size = New System.Drawing.Size(346, 48)
        Me.lbl_Refaturamento_Informacao_Fatura.TabIndex = 13
        '
        'lbl_Refaturamento_Mes_Ano_Fatura
        '
        Me.lbl_Refaturamento_Mes_Ano_Fatura.AutoSize = True
        Me.lbl_Refaturamento_Mes_Ano_Fatura.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Refaturamento_Mes_Ano_Fatura.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Refaturamento_Mes_Ano_Fatura.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Refaturamento_Mes_Ano_Fatura.Location = New System.Drawing.Point(129, 10)
        Me.lbl_Refaturamento_Mes_Ano_Fatura.Name = "lbl_Refaturamento_Mes_Ano_Fatura"
        Me.lbl_Refaturamento_Mes_Ano_Fatura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Refaturamento_Mes_Ano_Fatura.Size = New System.Drawing.Size(53, 13)
        Me.lbl_Refaturamento_Mes_Ano_Fatura.TabIndex = 2
        Me.lbl_Refaturamento_Mes_Ano_Fatura.Text = "Mês/Ano:"
        '
        'lbl_Refaturamento_Numero_Fatura
        '
        Me.lbl_Refaturamento_Numero_Fatura.AutoSize = True
        Me.lbl_Refaturamento_Numero_Fatura.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Refaturamento_Numero_Fatura.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_Refaturamento_Numero_Fatura.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Refaturamento_Numero_Fatura.Location = New System.Drawing.Point(6, 10)
        Me.lbl_Refaturamento_Numero_Fatura.Name = "lbl_Refaturamento_Numero_Fatura"
        Me.lbl_Refaturamento_Numero_Fatura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_Refaturamento_Numero_Fatura.Size = New System.Drawing.Size(43, 13)
        Me.lbl_Refaturamento_Numero_Fatura.TabIndex = 0
        Me.lbl_Refaturamento_Numero_Fatura.Text = "Fatura:"
        '
        'txt_Fatura_Final_Situacao_Unidade_Consumidora
        '
        Me.txt_Fatura_Final_Situacao_Unidade_Consumidora.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Fatura_Final_Situacao_Unidade_Consumidora.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_Situacao_Unidade_Consumidora.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_Situacao_Unidade_Consumidora.Location = New System.Drawing.Point(222, 20)
        Me.txt_Fatura_Final_Situacao_Unidade_Consumidora.MaxLength = 0
        Me.txt_Fatura_Final_Situacao_Unidade_Consumidora.Name = "txt_Fatura_Final_Situacao_Unidade_Consumidora"
        Me.txt_Fatura_Final_Situacao_Unidade_Consumidora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_Situacao_Unidade_Consumidora.Size = New System.Drawing.Size(132, 21)
        Me.txt_Fatura_Final_Situacao_Unidade_Consumidora.TabIndex = 4
        Me.txt_Fatura_Final_Situacao_Unidade_Consumidora.TabStop = False
        Me.txt_Fatura_Final_Situacao_Unidade_Consumidora.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Fatura_Final_Estado_Nota_Fiscal
        '
        Me.txt_Fatura_Final_Estado_Nota_Fiscal.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Fatura_Final_Estado_Nota_Fiscal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_Estado_Nota_Fiscal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_Estado_Nota_Fiscal.Location = New System.Drawing.Point(228, 34)
        Me.txt_Fatura_Final_Estado_Nota_Fiscal.MaxLength = 0
        Me.txt_Fatura_Final_Estado_Nota_Fiscal.Name = "txt_Fatura_Final_Estado_Nota_Fiscal"
        Me.txt_Fatura_Final_Estado_Nota_Fiscal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_Estado_Nota_Fiscal.Size = New System.Drawing.Size(105, 21)
        Me.txt_Fatura_Final_Estado_Nota_Fiscal.TabIndex = 8
        Me.txt_Fatura_Final_Estado_Nota_Fiscal.TabStop = False
        '
        'txt_Fatura_Final_Mes_Ano_Nota_Fiscal
        '
        Me.txt_Fatura_Final_Mes_Ano_Nota_Fiscal.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Fatura_Final_Mes_Ano_Nota_Fiscal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_Mes_Ano_Nota_Fiscal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_Mes_Ano_Nota_Fiscal.Location = New System.Drawing.Point(117, 34)
        Me.txt_Fatura_Final_Mes_Ano_Nota_Fiscal.MaxLength = 0
        Me.txt_Fatura_Final_Mes_Ano_Nota_Fiscal.Name = "txt_Fatura_Final_Mes_Ano_Nota_Fiscal"
        Me.txt_Fatura_Final_Mes_Ano_Nota_Fiscal.ReadOnly = True
        Me.txt_Fatura_Final_Mes_Ano_Nota_Fiscal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_Mes_Ano_Nota_Fiscal.Size = New System.Drawing.Size(105, 21)
        Me.txt_Fatura_Final_Mes_Ano_Nota_Fiscal.TabIndex = 7
        Me.txt_Fatura_Final_Mes_Ano_Nota_Fiscal.TabStop = False
        Me.txt_Fatura_Final_Mes_Ano_Nota_Fiscal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Fatura_Final_Numero_Nota_Fiscal
        '
        Me.txt_Fatura_Final_Numero_Nota_Fiscal.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Fatura_Final_Numero_Nota_Fiscal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_Numero_Nota_Fiscal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_Numero_Nota_Fiscal.Location = New System.Drawing.Point(6, 34)
        Me.txt_Fatura_Final_Numero_Nota_Fiscal.MaxLength = 0
        Me.txt_Fatura_Final_Numero_Nota_Fiscal.Name = "txt_Fatura_Final_Numero_Nota_Fiscal"
        Me.txt_Fatura_Final_Numero_Nota_Fiscal.ReadOnly = True
        Me.txt_Fatura_Final_Numero_Nota_Fiscal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_Numero_Nota_Fiscal.Size = New System.Drawing.Size(105, 21)
        Me.txt_Fatura_Final_Numero_Nota_Fiscal.TabIndex = 6
        Me.txt_Fatura_Final_Numero_Nota_Fiscal.TabStop = False
        Me.txt_Fatura_Final_Numero_Nota_Fiscal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Fatura_Final_Nome_Unidade_Consumidora
        '
        Me.txt_Fatura_Final_Nome_Unidade_Consumidora.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Fatura_Final_Nome_Unidade_Consumidora.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_Nome_Unidade_Consumidora.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_Nome_Unidade_Consumidora.Location = New System.Drawing.Point(6, 60)
        Me.txt_Fatura_Final_Nome_Unidade_Consumidora.MaxLength = 0
        Me.txt_Fatura_Final_Nome_Unidade_Consumidora.Name = "txt_Fatura_Final_Nome_Unidade_Consumidora"
        Me.txt_Fatura_Final_Nome_Unidade_Consumidora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_Nome_Unidade_Consumidora.Size = New System.Drawing.Size(348, 21)
        Me.txt_Fatura_Final_Nome_Unidade_Consumidora.TabIndex = 5
        Me.txt_Fatura_Final_Nome_Unidade_Consumidora.TabStop = False
        '
        'btn_Fatura_Final_Busca_Nota_Fiscal
        '
        Me.btn_Fatura_Final_Busca_Nota_Fiscal.BackColor = System.Drawing.SystemColors.Control
        Me.btn_Fatura_Final_Busca_Nota_Fiscal.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_Fatura_Final_Busca_Nota_Fiscal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_Fatura_Final_Busca_Nota_Fiscal.Image = My.Resources.Resources.search1
        Me.btn_Fatura_Final_Busca_Nota_Fiscal.Location = New System.Drawing.Point(184, 17)
        Me.btn_Fatura_Final_Busca_Nota_Fiscal.Name = "btn_Fatura_Final_Busca_Nota_Fiscal"
        Me.btn_Fatura_Final_Busca_Nota_Fiscal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_Fatura_Final_Busca_Nota_Fiscal.Size = New System.Drawing.Size(32, 25)
        Me.btn_Fatura_Final_Busca_Nota_Fiscal.TabIndex = 3
        Me.btn_Fatura_Final_Busca_Nota_Fiscal.UseVisualStyleBackColor = True
        '
        'txt_Fatura_Final_Conta
        '
        Me.txt_Fatura_Final_Conta.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Fatura_Final_Conta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_Conta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_Conta.Location = New System.Drawing.Point(108, 20)
        Me.txt_Fatura_Final_Conta.MaxLength = 6
        Me.txt_Fatura_Final_Conta.Name = "txt_Fatura_Final_Conta"
        Me.txt_Fatura_Final_Conta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_Conta.Size = New System.Drawing.Size(70, 21)
        Me.txt_Fatura_Final_Conta.TabIndex = 2
        Me.txt_Fatura_Final_Conta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Fatura_Final_Livro
        '
        Me.txt_Fatura_Final_Livro.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Fatura_Final_Livro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_Livro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_Livro.Location = New System.Drawing.Point(62, 20)
        Me.txt_Fatura_Final_Livro.MaxLength = 2
        Me.txt_Fatura_Final_Livro.Name = "txt_Fatura_Final_Livro"
        Me.txt_Fatura_Final_Livro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_Livro.Size = New System.Drawing.Size(40, 21)
        Me.txt_Fatura_Final_Livro.TabIndex = 1
        Me.txt_Fatura_Final_Livro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Fatura_Final_Zona
        '
        Me.txt_Fatura_Final_Zona.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Fatura_Final_Zona.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_Zona.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_Zona.Location = New System.Drawing.Point(6, 20)
        Me.txt_Fatura_Final_Zona.MaxLength = 3
        Me.txt_Fatura_Final_Zona.Name = "txt_Fatura_Final_Zona"
        Me.txt_Fatura_Final_Zona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_Zona.Size = New System.Drawing.Size(50, 21)
        Me.txt_Fatura_Final_Zona.TabIndex = 0
        Me.txt_Fatura_Final_Zona.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Fatura_Final_Leitura_Atual
        '
        Me.txt_Fatura_Final_Leitura_Atual.BackColor = System.Drawing.SystemColors.Control
        Me.txt_Fatura_Final_Leitura_Atual.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Fatura_Final_Leitura_Atual.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Fatura_Final_Leitura_Atual.Location = New System.Drawing.Point(117, 120)
        Me.txt_Fatura_Final_Leitura_Atual.MaxLength = 0
        Me.txt_Fatura_Final_Leitura_Atual.Name = "txt_Fatura_Final_Leitura_Atual"
        Me.txt_Fatura_Final_Leitura_Atual.ReadOnly = True
        Me.txt_Fatura_Final_Leitura_Atual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Fatura_Final_Leitura_Atual.Size = New System.Drawing.Size(105, 21)
        Me.txt_Fatura_Final_Leitura_Atual.TabIndex = 3
        '
        'InitializeComponent Continuação
        '
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub

End Class
