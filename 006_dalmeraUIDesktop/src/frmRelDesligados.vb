' Builds and shows two Crystal Reports listings of consumer units read from the uc_faturamento
' table. The first lists units in status D, optionally also C and I, up to a base date. The second
' lists units in status L, filtered by phase and by a consumption ceiling for each phase. On load
' the form recreates two scratch tables, AUX_DESLIGADOS and AUX_LIGADOS. Each click on cmdGerar
' empties both, fetches company data and runs the generator of the selected report, which formats
' each selected row and inserts it into its scratch table; lPrint then reads that table back,
' binds it to the matching report and opens the viewer. The generators and lPrint share the title,
' subtitle and company fields, so a generator must run before lPrint, and closing the form drops
' both scratch tables.
Imports dalmera.Util
Imports dalmeRa.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmRelDesligados
	Inherits System.Windows.Forms.Form
	Dim istrCabecalho As String '//Conterá todas as linhas de cabeçalho
	Dim istrTitulo As String '//Conterá o título do relatório
	Dim istrSubTitulo As String '//Conterá o subtítulo do relatório
	Dim istrSubTitulo2 As String '//Conterá o subtítulo do relatório
	Dim iblnGeraCabecalho As Boolean '//Controla funções do cabeçalho
	''' <summary>
	''' Holds the SELECT result read by whichever generator ran last; lPrint declares its own local
	''' table of the same name.
	''' </summary>
	Dim dt As DataTable
	Dim dt1 As DataTable
	Dim dt2 As DataTable
	Dim dt3 As DataTable
    ''' <summary>
    ''' Pair used for queries that return rows: QUERY_NAME holds the SELECT text and the
    ''' repository's Consultar returns it as a DataTable.
    ''' </summary>
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' Second pair, used only with Execute for statements that return no rows (DROP, CREATE,
    ''' DELETE, INSERT), which keeps the SELECT text of the first pair apart from the statements run
    ''' inside the row loops.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' Passed to sDadosEmpresa together with the company strings on the next line; those strings
    ''' later become lPrint's report parameters.
    ''' </summary>
    Dim LImagem() As Byte
    Dim sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa As String
    Dim bValidacao As Boolean
	''' <summary>
	''' Switches the monophase limit box on or off to follow its check box: enabled with the white
	''' window background, or disabled with the grey control background. GerarRelLigados reads the
	''' box only while this check box is checked.
	''' </summary>
	Private Sub chkMonofasico_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMonofasico.CheckStateChanged
		'//--------------------------------------------------------------------------------
		'//FINALIDADE: SELECIONA OS ITENS DA CONSULTA COM BASE NO CHECK SELECIONADO
		'//ENTRADA..: NENHUM
		'//SAIDA....: NENHUM
		'//--------------------------------------------------------------------------------
		On Error GoTo TrataErroLabel
		'Checa estado
		Select Case chkMonofasico.CheckState
			' Case 0 is CheckState.Unchecked; Case Else also covers Indeterminate, which enables
			' the box.
			Case 0
				'Inativa edição, colocando valor padrão inicial
				txtQtdM.Enabled = False
				'Cor do background para cinza
				txtQtdM.BackColor = System.Drawing.SystemColors.Control
			Case Else
				'Ativa edição
				txtQtdM.Enabled = True
				'Cor do background para branco
				txtQtdM.BackColor = System.Drawing.SystemColors.Window
		End Select
		Exit Sub
		
' Any runtime error in the toggle lands here, is shown in a message box naming the routine, and
' the handler ends.
TrataErroLabel: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkMonofasico_CheckStateChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Same toggle as the monophase handler, applied to the biphase limit box txtQtdB.
	''' </summary>
	Private Sub chkBifasico_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBifasico.CheckStateChanged
		'//--------------------------------------------------------------------------------
		'//FINALIDADE: SELECIONA OS ITENS DA CONSULTA COM BASE NO CHECK SELECIONADO
		'//ENTRADA..: NENHUM
		'//SAIDA....: NENHUM
		'//--------------------------------------------------------------------------------
		On Error GoTo TrataErroLabel
		'Checa estado
		Select Case chkBifasico.CheckState
			Case 0
				'Inativa edição, colocando valor padrão inicial
				txtQtdB.Enabled = False
				'Cor do background para cinza
				txtQtdB.BackColor = System.Drawing.SystemColors.Control
			Case Else
				'Ativa edição
				txtQtdB.Enabled = True
				'Cor do background para branco
				txtQtdB.BackColor = System.Drawing.SystemColors.Window
		End Select
		Exit Sub
		
TrataErroLabel: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkBifasico_CheckStateChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	''' <summary>
	''' Same toggle as the monophase handler, applied to the triphase limit box txtQtdT.
	''' </summary>
	Private Sub chkTrifasico_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTrifasico.CheckStateChanged
		'//--------------------------------------------------------------------------------
		'//FINALIDADE: SELECIONA OS ITENS DA CONSULTA COM BASE NO CHECK SELECIONADO
		'//ENTRADA..: NENHUM
		'//SAIDA....: NENHUM
		'//--------------------------------------------------------------------------------
		On Error GoTo TrataErroLabel
		'Checa estado
		Select Case chkTrifasico.CheckState
			Case 0
				'Inativa edição, colocando valor padrão inicial
				txtQtdT.Enabled = False
				'Cor do background para cinza
				txtQtdT.BackColor = System.Drawing.SystemColors.Control
			Case Else
				'Ativa edição
				txtQtdT.Enabled = True
				'Cor do background para branco
				txtQtdT.BackColor = System.Drawing.SystemColors.Window
		End Select
		Exit Sub
		
TrataErroLabel: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkTrifasico_CheckStateChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		'//--------------------------------------------------------------------------------
		'//FINALIDADE: FECHAR RELATÓRIO
		'//ENTRADA..: NENHUM
		'//SAIDA....: NENHUM
		'//--------------------------------------------------------------------------------
		Me.Close()
		
	End Sub
    ''' <summary>
    ''' Fills AUX_DESLIGADOS for the disconnected report. It sets the title and subtitle from the
    ''' check boxes and the base date, selects the matching rows from uc_faturamento, formats each
    ''' row and writes it with one INSERT per row. Errors are caught and shown together with the
    ''' last SQL text held in QryName, which points at the statement that was being built or run.
    ''' </summary>
    Private Sub GerarRelDesligados()
        Dim zona As String
        Dim identificacao As String
        Dim nome As String
        Dim endereco As String
        Dim numero As String
        Dim complemento As String
        Dim quadra As String
        Dim lote As String
        Dim bairro As String
        Dim situacao As String
        Dim fase As String
        Dim medidor As String
        Dim data_status As Date
        Dim rota As String
        Dim linha As String
        Dim _formatocoluna As String
        Dim contaMonofasico As Integer
        Dim contaBifasico As Integer
        Dim contaTrifasico As Integer
        Dim contaDesligado As Integer
        Dim contaCortado As Integer
        Dim contaDesativado As Integer
        Dim rotaAnterior As String
        Dim QryName As String


        Try
            Me.lblInfo.Text = " Buscando dados..." : Me.lblInfo.Refresh()
            '//
            '//Formato para o método Bloco(), que escreve um bloco de dados de um determinado recordset
            '//Para cada string, o formato adotado é: [campo][operador][valor|], onde:
            '//  [campo] é o nome do campo (coluna) do Recordset
            '//  [operador] é o operador de comparação. Um entre: < ou >
            '//  [valor] é o valor que será comparado
            '//Operadores de comparação:
            '//  <      Menor(número)
            '//  >      Maior(número)
            '//
            _formatocoluna = "<20mm|<15mm|<65mm|<122mm|>16mm|<12mm|<16mm|<16mm;"
            '//
            '//Configura o valor de cada coluna do cabeçalho. Basta seguir a mesma
            '//ordem e separar com o operador IIf
            '//
            ' IO 948702
            '//Título


            istrTitulo = "Relatório de Desligados"
            ' With both Cortados and Desativados checked, the title reads "Relatório de Desligados
            ' + Cortados + Desativados até " followed by the base date as dd/mm/yyyy.
            If chkCortados.CheckState = CheckState.Checked Then
                istrTitulo = istrTitulo & " + Cortados"
            End If
            If chkDesativados.CheckState = CheckState.Checked Then
                istrTitulo = istrTitulo & " + Desativados"
            End If

            '' IO 948702 - Alterando da data atual, para a data escolhida pelo usuario (BASE)
            istrTitulo = istrTitulo & " até " & VB6.Format(dtpBase.Value, "dd/mm/yyyy")
            ' The subtitle starts with a space, for example " Com Medidor - Grupo (A) "; lPrint
            ' trims it before passing it to the report.
            istrSubTitulo = ""
            If chkComMedidor.CheckState = CheckState.Checked Then
                istrSubTitulo = istrSubTitulo + " Com Medidor"
            Else
                istrSubTitulo = istrSubTitulo + " Todos"
            End If
            If opbGrupoAB.Checked = True Then
                istrSubTitulo = istrSubTitulo + " - Grupo (A+B) "
            ElseIf opbGrupoA.Checked = True Then
                istrSubTitulo = istrSubTitulo + " - Grupo (A) "
            ElseIf opbGrupoB.Checked = True Then
                istrSubTitulo = istrSubTitulo + " - Grupo (B) "
            End If
            istrSubTitulo2 = ""
            istrCabecalho = _formatocoluna & "Identificação|Rota|Nome|Endereço|Medidor|Fase|Status|Dt. Status"
            iblnGeraCabecalho = True
            ' The status filter always contains 'D'. With both extra boxes checked it becomes
            ' `situacao` IN('D', 'C', 'I'), and with neither it stays `situacao` IN('D').
            Dim selSituacao As String = "`situacao` IN('D'"

            If chkCortados.CheckState = CheckState.Checked Then
                selSituacao &= ", 'C'"
            End If
            If chkDesativados.CheckState = CheckState.Checked Then
                selSituacao &= ", 'I'"
            End If
            selSituacao &= ")"

            QryName = ""
            If opbGrupoA.Checked = True Or opbGrupoAB.Checked = True Then
                QryName += "SELECT `zona`, `livro`, `conta`, `cons_id`, `unid_id`, "
                QryName += "       `nome`, `end` AS `endereco`, `numero`, `complement`, `bairro`, `lote`, `quadra`, "
                QryName += "       `fase`, `situacao`, `data_desligamento`, `data_corte`, `rota`, `eletr` AS `medidor` "
                QryName += "  FROM `uc_faturamento` "
                QryName += " WHERE "
                ' A row passes the date test when either its disconnection date or its cut date is
                ' the zero date or falls on or before the base date, sent as yyyy-MM-dd. This test
                ' is ANDed with the status list.
                QryName += " ((data_desligamento ='0000-00-00' OR data_desligamento <= '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "') OR "
                QryName += "  (data_corte ='0000-00-00' OR data_corte <= '" & VB6.Format(dtpBase.Value, "yyyy-MM-dd") & "')) AND " & selSituacao
                If chkComMedidor.CheckState = CheckState.Checked Then
                    ' Keeps only units whose eletr value is not NULL, not empty and not the string
                    ' '0'; the column is read back under the name medidor.
                    QryName += " AND (eletr IS NOT NULL AND eletr <> '' AND eletr <> '0') "
                End If
            End If
            ' Release 567629
            QryName += " ORDER BY RIGHT(rota, 6) ASC, zona ASC, livro ASC, conta ASC"

            'Cria a query e busca resultados
            objAtualizaBancoDados.QUERY_NAME = QryName
            ' Rows come back ordered by the last six characters of rota, then by zona, livro and
            ' conta, so units sharing a route tail are listed together.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            'Verifica se achou linhas
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    rota = VB6.Format(Trim(IIf(IsDBNull(dr.Item("rota")), "", dr.Item("rota"))), "00000000")
                    istrSubTitulo2 = "rota: " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(rota, 4), 2)
                Next
                ' The first BarraProgresso call passes the total row count; each row later calls
                ' it with a step of 1 and a total of 0.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")
                contaTrifasico = 0
                contaBifasico = 0
                contaMonofasico = 0
                contaDesligado = 0
                contaCortado = 0
                contaDesativado = 0
                rotaAnterior = ""
                For Each dr As DataRow In dt.Rows
                    'preenche as variaveis
                    zona = VB6.Format(Trim(IIf(IsDBNull(dr.Item("zona")), "000", dr.Item("zona"))), "000")
                    identificacao = zona & "." & VB6.Format(Trim(IIf(IsDBNull(dr.Item("livro")), "00", dr.Item("livro"))), "00")
                    identificacao = identificacao & "." & VB6.Format(Trim(IIf(IsDBNull(dr.Item("conta")), "000000", dr.Item("conta"))), "000000")
                    nome = Trim(IIf(IsDBNull(dr.Item("nome")), "", dr.Item("nome")))
                    nome = Microsoft.VisualBasic.Left(nome, 30)
                    ' The full address adds each non-empty part in a fixed order: number after a
                    ' comma, complement after " - ", block as " - Q: ", lot as " - L: " and
                    ' district after " - ". Street Rua A, number 10 and district Centro, with no
                    ' complement, block or lot, give "Rua A, 10 - Centro".
                    endereco = Trim(IIf(IsDBNull(dr.Item("endereco")), "", dr.Item("endereco")))
                    numero = Trim(IIf(IsDBNull(dr.Item("numero")), "", dr.Item("numero")))
                    complemento = Trim(IIf(IsDBNull(dr.Item("complement")), "", dr.Item("complement")))
                    quadra = Trim(IIf(IsDBNull(dr.Item("quadra")), "", dr.Item("quadra")))
                    lote = Trim(IIf(IsDBNull(dr.Item("lote")), "", dr.Item("lote")))
                    bairro = Trim(IIf(IsDBNull(dr.Item("bairro")), "", dr.Item("bairro")))

                    'Monta endereco completo
                    If Len(numero) > 0 Then
                        endereco = endereco & ", " & numero
                    End If
                    If Len(complemento) > 0 Then
                        endereco = endereco & " - " & complemento
                    End If
                    If Len(quadra) > 0 Then
                        endereco = endereco & " - Q: " & quadra
                    End If
                    If Len(lote) > 0 Then
                        endereco = endereco & " - L: " & lote
                    End If
                    If Len(bairro) > 0 Then
                        endereco = endereco & " - " & bairro
                    End If

                    medidor = Trim(IIf(IsDBNull(dr.Item("medidor")), "", dr.Item("medidor")))
                    ' The route is zero-padded to eight digits, so 123456 becomes 00123456. Its
                    ' third and fourth characters (Right of Left 4, here 12) form the key compared
                    ' with rotaAnterior, and the printed route is the first four digits, a dot and
                    ' the last four, here 0012.3456.
                    rota = VB6.Format(Trim(IIf(IsDBNull(dr.Item("rota")), "", dr.Item("rota"))), "00000000")
                    'Monta sub-titulo com base na rota
                    istrSubTitulo2 = "Rota: " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(rota, 4), 2)

                    ' When the two-digit route key differs from the previous row's key, the three
                    ' counters for the route restart at zero. The first row never resets them
                    ' because rotaAnterior is still empty.
                    If rotaAnterior <> "" And rotaAnterior <> Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(rota, 4), 2) Then
                        contaTrifasico = 0
                        contaBifasico = 0
                        contaMonofasico = 0
                    End If

                    ' A NULL phase is treated as M. The letters M, B and T become the labels
                    ' Monof., Bif. and Trif.; any other value is kept as read.
                    fase = Trim(IIf(IsDBNull(dr.Item("fase")), "M", dr.Item("fase")))
                    If fase = "M" Then
                        fase = "Monof."
                    ElseIf fase = "B" Then
                        fase = "Bif."
                    ElseIf fase = "T" Then
                        fase = "Trif."
                    End If

                    situacao = UCase(Trim(IIf(IsDBNull(dr.Item("situacao")), "L", dr.Item("situacao"))))
                    If situacao = "D" Then
                        situacao = "Desligado"
                        data_status = IIf(IsDBNull(dr.Item("data_desligamento")), "1900-01-01", dr.Item("data_desligamento"))
                        contaTrifasico = contaTrifasico + 1
                        contaDesligado = contaDesligado + 1
                    ElseIf situacao = "C" Then
                        situacao = "Cortado"
                        data_status = IIf(IsDBNull(dr.Item("data_corte")), "1900-01-01", dr.Item("data_corte"))
                        contaBifasico = contaBifasico + 1
                        contaCortado = contaCortado + 1
                    ElseIf situacao = "I" Then
                        situacao = "Desativado"
                        data_status = IIf(IsDBNull(dr.Item("data_desligamento")), "1900-01-01", dr.Item("data_desligamento"))
                        contaMonofasico = contaMonofasico + 1
                        contaDesativado = contaDesativado + 1
                    End If


                    'Monta linha inicial
                    linha = ""
                    linha = linha & identificacao & "|"
                    linha = linha & Microsoft.VisualBasic.Left(rota, 4) & "." & Microsoft.VisualBasic.Right(rota, 4) & "|"
                    linha = linha & nome & "|"
                    linha = linha & endereco & "|"
                    linha = linha & medidor & "|"
                    linha = linha & fase & "|"
                    linha = linha & situacao & "|"
                    linha = linha & IIf(data_status <> "01/01/1900", VB6.Format(data_status, "dd/mm/yyyy"), "__/__/____")

                    ' Stored after the row is built, so the next row compares its route key with
                    ' this one.
                    rotaAnterior = Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(rota, 4), 2)

                    ' Each row is written with MySQL's INSERT ... SET form, and text values pass
                    ' through sEscapaSql. ROTA keeps only the first four route digits, and
                    ' ROTA_COMP keeps the dotted eight-digit form. DTSTATUS is stored as
                    ' dd/mm/yyyy text, which fits the VARCHAR column created by
                    ' sCriaTabelaAuxiliar.
                    QryName = "INSERT INTO AUX_DESLIGADOS SET "
                    QryName = QryName & "IDENTIFICACAO = '" & sEscapaSql(identificacao) & "' ,"
                    QryName = QryName & "ROTA = '" & sEscapaSql(Microsoft.VisualBasic.Left(rota, 4)) & "' ,"
                    QryName = QryName & "NOME = '" & sEscapaSql(nome) & "',"
                    QryName = QryName & "ENDERECO = '" & sEscapaSql(endereco) & "',"
                    QryName = QryName & "MEDIDOR = '" & sEscapaSql(medidor) & "',"
                    QryName = QryName & "FASE = '" & sEscapaSql(fase) & "',"
                    QryName = QryName & "STATUS = '" & sEscapaSql(situacao) & "',"
                    QryName = QryName & "ROTA_COMP = '" & sEscapaSql(Microsoft.VisualBasic.Left(rota, 4) & "." & Microsoft.VisualBasic.Right(rota, 4)) & "',"
                    QryName = QryName & "DTSTATUS = '" & IIf(data_status <> "01/01/1900", VB6.Format(data_status, "dd/mm/yyyy"), "__/__/____") & "'"

                    objExecAtualizaBancoDados.QUERY_NAME = QryName
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    'Atualiza barra de progresso
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next

                'Encerra bloco de impressao
                iblnGeraCabecalho = False
                ' After the loop the second subtitle becomes Resumo Geral; the disconnected branch
                ' of lPrint sends only istrTitulo and istrSubTitulo to the report.
                istrSubTitulo2 = "Resumo Geral"
                Me.lblInfo.Text = " Montando relatório..." : Me.lblInfo.Refresh()
                Me.lblInfo.Text = " Concluído!" : Me.lblInfo.Refresh()
            Else
                ' With no matching rows nothing is inserted, so lPrint later finds the scratch
                ' table empty and shows its no-records message.
                Me.lblInfo.Text = " Não há dados!" : Me.lblInfo.Refresh()
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarRelDesligados" & QryName, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills AUX_LIGADOS for the connected report. It builds a phase filter and a subtitle from the
    ''' three phase check boxes and selects units in status L. For each unit it asks BuscaConsumo
    ''' for the consumption of the chosen month, and it inserts only units whose consumption is
    ''' within the limit of their checked phase.
    ''' </summary>
    Private Sub GerarRelLigados()
		'//----------------------------------------------------------------------------------
		'//FINALIDADE: GERAR O RELATÓRIO GERAL
		'//ENTRADA..: NENHUM
		'//SAIDA....: NENHUM
        '//----------------------------------------------------------------------------------
        Dim farr() As String
        Dim identificacao As String
		Dim nome As String
		Dim endereco As String
		Dim numero As String
		Dim complemento As String
		Dim quadra As String
		Dim lote As String
		Dim bairro As String
		Dim grupo As String
		Dim zona As String
		Dim livro As String
		Dim conta As String
		Dim cliente_id As Integer
		Dim unidade_id As Integer
		Dim situacao As String
		Dim fase As String
        Dim medidor As String
        Dim consumo As String
        Dim media As String
        Dim tarifaid As String
        Dim datatarifa As String
        Dim rota As String
        Dim [const] As String
        Dim linha As String
		Dim _formatocoluna As String
		Dim mStrSql As String
        Dim strdados As String
        Dim blnL As Boolean
        Dim ContadorMonofasico As Integer
		Dim ContadorBifasico As Integer
		Dim ContadorTrifasico As Integer
		Dim condicao As String


		
		On Error GoTo TrataErroLabel


		'//Formato para o método Bloco(), que escreve um bloco de dados de um
		'//determinado recordset
		'//Para cada string, o formato adotado é: [campo][operador][valor|], aonde:
		'//  [campo] é o nome do campo (coluna) do Recordset
		'//  [operador] é o operador de comparação. Um entre: <, >
		'//  [valor] é o valor que será comparado
		'//Operadores de comparação:
		'//  <>      diferente de(número/texto)
		'//  <       menor(número)
		'//  >       maior(número)
		_formatocoluna = "<20mm|<15mm|<65mm|<122mm|>16mm|>16mm|>16mm|<12mm;"
		'//Configura o valor de cada coluna do cabeçalho. Basta seguir a mesma
		'//ordem e separar com o operador IIf
        ' IO 948702
        '//Título
        istrTitulo = "Relatório de Ligados por Fase"
        '//Sub-título
        istrSubTitulo = "Consumo referente ao Mês/Ano: " & VB6.Format(dtpMesAno.Value, "mm/yyyy") & vbNewLine
		istrSubTitulo2 = ""
		' Each checked phase adds its limit text to the subtitle, formatted with a thousands
		' separator, and its test to condicao; both are followed by a separator that is removed
		' below.
		If chkMonofasico.CheckState = CheckState.Checked Then
            istrSubTitulo2 = istrSubTitulo2 & "Monofásicos até " & VB6.Format(txtQtdM.Text, "#,##0") & "   -   "
            condicao = condicao & "u.fase = 'M' OR "
        End If
        If chkBifasico.CheckState = CheckState.Checked Then
            istrSubTitulo2 = istrSubTitulo2 & "Bifásicos até " & VB6.Format(txtQtdB.Text, "#,##0") & "   -   "
            condicao = condicao & "u.fase = 'B' OR "
        End If
        If chkTrifasico.CheckState = CheckState.Checked Then
            istrSubTitulo2 = istrSubTitulo2 & "Trifásicos até " & VB6.Format(txtQtdT.Text, "#,##0") & "   -   "
            condicao = condicao & "u.fase = 'T' OR "
        End If
        ' Removes the trailing separators: seven characters for "   -   " and four for " OR ".
        ' With monophase limit 30 and triphase limit 1500 checked, the subtitle becomes
        ' "Monofásicos até 30   -   Trifásicos até 1.500" (separator per culture), and condicao
        ' becomes u.fase = 'M' OR u.fase = 'T'.
        If chkMonofasico.CheckState = CheckState.Checked Or chkBifasico.CheckState = CheckState.Checked Or chkTrifasico.CheckState = CheckState.Checked Then
            'retirando ultimo traço
            istrSubTitulo2 = Microsoft.VisualBasic.Left(istrSubTitulo2, Len(istrSubTitulo2) - 7)
            condicao = Microsoft.VisualBasic.Left(condicao, Len(condicao) - 4)
        End If
        istrCabecalho = _formatocoluna & "Identificação|Rota|Nome|Endereço|Medidor|Consumo|Const.|Fase"

        ' When no phase box is checked, condicao stays Nothing, its trimmed length is 0, and only
        ' situacao = 'L' filters the query. The consumption test later requires a checked phase,
        ' so in that case no row is inserted. The const column is always the literal '-'.
        strdados = "SELECT u.zona, u.livro, u.conta, " _
                  & "       u.nome, u.`end` as endereco, u.numero, " _
                  & "u.complement, u.bairro, u.lote, u.quadra, " _
                  & "       u.fase, u.`eletr` AS medidor, " _
                  & "       u.situacao, u.unid_id, u.cons_id, u.rota, '-' AS const, grupo " _
                  & "  FROM UC_FATURAMENTO u " _
                  & "  WHERE situacao = 'L'" & IIf(Len(Trim(condicao)) > 0, " AND (" & condicao & ")", "")

        ' Release 567629
        strdados &= " ORDER BY RIGHT(rota, 6) ASC, zona ASC, livro ASC, conta ASC"

        Me.lblInfo.Text = " Buscando dados..." : Me.lblInfo.Refresh()
		'Cria a query e busca resultados        
        objAtualizaBancoDados.QUERY_NAME = strdados
        ' Rows come back in the same route, zona, livro and conta order as in the disconnected
        ' report.
        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

        'Verifica se achou linhas
        If dt.Rows.Count > 0 Then
            ContadorMonofasico = 0
            ContadorBifasico = 0
            ContadorTrifasico = 0
            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")
            For Each dr As DataRow In dt.Rows
                'preenche as variaveis                
                zona = VB6.Format(Trim(IIf(IsDBNull(dr.Item("zona")), "000", dr.Item("zona"))), "000")
                identificacao = zona & "." & VB6.Format(Trim(IIf(IsDBNull(dr.Item("livro")), "00", dr.Item("livro"))), "00")
                identificacao = identificacao & "." & VB6.Format(Trim(IIf(IsDBNull(dr.Item("conta")), "000000", dr.Item("conta"))), "000000")
                nome = Microsoft.VisualBasic.Left(Trim(IIf(IsDBNull(dr.Item("nome")), "", dr.Item("nome"))), 30)
                ' Only the first character of grupo is kept; it is the first argument passed to
                ' BuscaConsumo.
                grupo = Microsoft.VisualBasic.Left(Trim(IIf(IsDBNull(dr.Item("grupo")), "", dr.Item("grupo"))), 1)
                endereco = Trim(IIf(IsDBNull(dr.Item("endereco")), "", dr.Item("endereco")))
                ' Address parts are added only when non-NULL and non-blank, in the same order and
                ' with the same separators as in the disconnected report.
                If Not IsDBNull(dr.Item("numero")) AndAlso Len(Trim(dr.Item("numero"))) > 0 Then
                    endereco = endereco & ", " & Trim(dr.Item("numero"))
                End If
                If Not IsDBNull(dr.Item("complement")) AndAlso Len(Trim(dr.Item("complement"))) > 0 Then
                    endereco = endereco & " - " & Trim(dr.Item("complement"))
                End If
                If Not IsDBNull(dr.Item("quadra")) AndAlso Len(Trim(dr.Item("quadra"))) > 0 Then
                    endereco = endereco & " - Q: " & Trim(dr.Item("quadra"))
                End If
                If Not IsDBNull(dr.Item("lote")) AndAlso Len(Trim(dr.Item("lote"))) > 0 Then
                    endereco = endereco & " - L: " & Trim(dr.Item("lote"))
                End If
                If Not IsDBNull(dr.Item("bairro")) AndAlso Len(Trim(dr.Item("bairro"))) > 0 Then
                    endereco = endereco & " - " & dr.Item("bairro")
                End If
                medidor = Trim(IIf(IsDBNull(dr.Item("medidor")), "", dr.Item("medidor")))
                ' Unlike the disconnected report, the route is not zero-padded. A route 123456 is
                ' written as ROTA 1234 and ROTA_COMP 1234.3456, where the two four-character
                ' halves overlap.
                rota = Trim(IIf(IsDBNull(dr.Item("rota")), "", dr.Item("rota")))
                ' The query delivers '-' here, and that value is kept. Any other value would be
                ' formatted with five decimals, and a NULL would first become 0.
                [const] = IIf(IsDBNull(dr.Item("const")), 0, dr.Item("const"))
                If [const] <> "-" Then
                    [const] = VB6.Format([const], "0.00000")
                End If
                fase = Trim(IIf(IsDBNull(dr.Item("fase")), "", dr.Item("fase")))
                ' cliente_id takes unid_id and unidade_id takes cons_id, each 0 when NULL.
                ' Together with the group letter and the month of dtpMesAno as mm/yyyy, they are
                ' the arguments of BuscaConsumo, whose text result is both tested and stored.
                cliente_id = IIf(IsDBNull(dr.Item("unid_id")), 0, dr.Item("unid_id"))
                unidade_id = IIf(IsDBNull(dr.Item("cons_id")), 0, dr.Item("cons_id"))
                fase = Trim(IIf(IsDBNull(dr.Item("fase")), "", dr.Item("fase")))
                'Realiza busca de dados
                consumo = BuscaConsumo(grupo, cliente_id, VB6.Format(dtpMesAno.Value, "mm/yyyy"), unidade_id, 0, "")
                ' The limits are inclusive and apply only to the phase whose box is checked. With
                ' the default 30 for monophase, consumption 30 is listed and 31 is not. An empty
                ' consumption counts as 0, so it always passes. A limit box is read only for a
                ' unit of its checked phase; if it is empty or non-numeric, CDbl raises an error,
                ' which ends the routine at TrataErroLabel and keeps the rows inserted so far.
                If ((chkMonofasico.CheckState = CheckState.Checked AndAlso fase = "M" AndAlso CDbl(IIf(consumo = vbNullString, 0, consumo)) <= CDbl(txtQtdM.Text)) Or _
                    (chkBifasico.CheckState = CheckState.Checked AndAlso fase = "B" AndAlso CDbl(IIf(consumo = vbNullString, 0, consumo)) <= CDbl(txtQtdB.Text)) Or _
                    (chkTrifasico.CheckState = CheckState.Checked AndAlso fase = "T" AndAlso CDbl(IIf(consumo = vbNullString, 0, consumo)) <= CDbl(txtQtdT.Text))) Then
                    ' Phase letters become labels, and the matching counter grows, only for units
                    ' that passed the limit test.
                    If fase = "M" Then
                        fase = "Monof."
                        ContadorMonofasico = ContadorMonofasico + 1
                    ElseIf fase = "B" Then
                        fase = "Bif."
                        ContadorBifasico = ContadorBifasico + 1
                    ElseIf fase = "T" Then
                        fase = "Trif."
                        ContadorTrifasico = ContadorTrifasico + 1
                    End If
                    linha = identificacao & "|" & Microsoft.VisualBasic.Left(rota, 4) & "." & Microsoft.VisualBasic.Right(rota, 4) & "|" & nome & "|" & endereco & "|" & medidor & "|" & consumo & "|" & [const] & "|" & fase
                    '//Grava linha
                    strdados = "INSERT INTO AUX_LIGADOS SET "
                    ' One INSERT ... SET is run per listed unit, with every text value escaped.
                    ' CONSUMO is stored as the text BuscaConsumo returned.
                    strdados = strdados & "IDENTIFICACAO = '" & sEscapaSql(identificacao) & "' ,"
                    strdados = strdados & "ROTA = '" & sEscapaSql(Microsoft.VisualBasic.Left(rota, 4)) & "' ,"
                    strdados = strdados & "NOME = '" & sEscapaSql(nome) & "',"
                    strdados = strdados & "ENDERECO = '" & sEscapaSql(endereco) & "',"
                    strdados = strdados & "MEDIDOR = '" & sEscapaSql(medidor) & "',"
                    strdados = strdados & "CONSUMO = '" & sEscapaSql(consumo) & "',"
                    strdados = strdados & "CONST = '" & sEscapaSql([const]) & "',"
                    strdados = strdados & "FASE = '" & sEscapaSql(fase) & "',"
                    strdados = strdados & "ROTA_COMP = '" & sEscapaSql(Microsoft.VisualBasic.Left(rota, 4) & "." & Microsoft.VisualBasic.Right(rota, 4)) & "'"

                    objExecAtualizaBancoDados.QUERY_NAME = strdados
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    ' DoEvents lets the form repaint and process pending messages between inserts
                    ' during a long run.
                    System.Windows.Forms.Application.DoEvents()

                End If
                'Atualiza barra de progresso
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
            Next
            'Encerra bloco de impressao
            Me.lblInfo.Text = " Montando relatório..." : Me.lblInfo.Refresh()
            Me.lblInfo.Text = " Concluído!" : Me.lblInfo.Refresh()
        Else
            Me.lblInfo.Text = " Não há dados!" : Me.lblInfo.Refresh()
        End If


        Exit Sub
		
TrataErroLabel: 
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImprimeGeral" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
    ''' <summary>
    ''' Disables the button for the whole run and re-enables it in Finally, so a second run cannot
    ''' start while one is in progress and the button returns even after an error. Both scratch
    ''' tables are emptied first, so each report shows only the rows of this run. Company data is
    ''' loaded before the generator because lPrint sends it as report parameters.
    ''' </summary>
    Private Sub cmdGerar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGerar.Click
        Try
            cmdGerar.Enabled = False


            objExecAtualizaBancoDados.QUERY_NAME = "delete from AUX_DESLIGADOS "
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            objExecAtualizaBancoDados.QUERY_NAME = "delete from AUX_LIGADOS "
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

            ' Each generator fills its own table, and lPrint then reads it back, with the report
            ' name deciding which table it reads. With neither option checked nothing is generated
            ' or shown.
            If opbDesligados.Checked = True Then
                GerarRelDesligados()
                lPrint("rptRelDesligados")
            ElseIf opbLigados.Checked = True Then
                GerarRelLigados()
                lPrint("rptRelligados")
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImprimeGeral" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdGerar.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Both date pickers start at the current date and time. The checked-changed handler is called
    ''' directly so the filter frames match the initial radio selection; it acts only if
    ''' opbDesligados is already checked. The scratch tables are created here because cmdGerar_Click
    ''' expects them to exist when it empties them.
    ''' </summary>
    Private Sub frmRelDesligados_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            '' IO 948702
            dtpBase.Value = Now()
            dtpMesAno.Value = dtpBase.Value
            opbDesligados_CheckedChanged(opbDesligados, New System.EventArgs())
            '' IO 948702

            sCriaTabelaAuxiliar()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImprimeGeral" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Drops both scratch tables when the form closes; IF EXISTS keeps this from failing when they
    ''' were never created at load.
    ''' </summary>
    Private Sub frmRelDesligados_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        On Error GoTo TrataErroLabel

        objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_DESLIGADOS"
        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_LIGADOS"
        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Exit Sub

TrataErroLabel:
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelDesligados_FormClosed" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub
    ''' <summary>
    ''' Both radio buttons raise CheckedChanged when the choice moves, so each handler acts only
    ''' when its sender has become checked. It passes True for its own filter frame and False for
    ''' the other. eventSender.Checked is read late-bound from the Object parameter.
    ''' </summary>
    Private Sub opbDesligados_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbDesligados.CheckedChanged
        Try

            If CBool(eventSender.Checked) Then

                SetaStatusFrame(Me.fmeFiltroDesligados, True)
                SetaStatusFrame(Me.fmeFiltroLigados, False)
            End If


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImprimeGeral" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '
    Private Sub opbLigados_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbLigados.CheckedChanged
        Try

            ' Mirror of the disconnected handler: enables the connected-report filters and
            ' disables the disconnected ones.
            If CBool(eventSender.Checked) Then

                SetaStatusFrame(Me.fmeFiltroDesligados, False)
                SetaStatusFrame(Me.fmeFiltroLigados, True)
            End If


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImprimeGeral" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Lets through only the digits 0 to 9 and backspace (code 8). Any other key is replaced by
    ''' character 0 and marked Handled, which discards it. Decimal points and minus signs are
    ''' therefore blocked, so typed limits are whole non-negative numbers.
    ''' </summary>
    Private Sub txtQtdM_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtQtdM.KeyPress
        '//--------------------------------------------------------------------------------
        '//FINALIDADE: RESTRINGE ENTRADA DE DADOS INVÁLIDOS, COMO LETRAS, DATAS	E OUTROS CARACTERES,
        '//EXCETO NÚMEROS
        '//ENTRADA..: NENHUM
        '//SAIDA....: NENHUM
        '//--------------------------------------------------------------------------------
        On Error GoTo TrataErroLabel
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        '//Verifica se são números ou se é backspace
        If KeyAscii <> 8 And (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) Then
            KeyAscii = 0 'null
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
        Exit Sub

TrataErroLabel:
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImprimeGeral" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub
    ''' <summary>
    ''' Same digit-only filter as the monophase limit box, applied to the biphase limit.
    ''' </summary>
    Private Sub txtQtdB_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtQtdB.KeyPress
        '//--------------------------------------------------------------------------------
        '//FINALIDADE: RESTRINGE ENTRADA DE DADOS INVÁLIDOS, COMO LETRAS, DATAS	E OUTROS CARACTERES,
        '//EXCETO NÚMEROS
        '//ENTRADA..: NENHUM
        '//SAIDA....: NENHUM
        '//--------------------------------------------------------------------------------
        On Error GoTo TrataErroLabel
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        '//Verifica se são números ou se é backspace
        If KeyAscii <> 8 And (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) Then
            KeyAscii = 0 'null
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
        Exit Sub

TrataErroLabel:
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImprimeGeral" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub
    ''' <summary>
    ''' Same digit-only filter as the monophase limit box, applied to the triphase limit.
    ''' </summary>
    Private Sub txtQtdT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtQtdT.KeyPress
        '//--------------------------------------------------------------------------------
        '//FINALIDADE: RESTRINGE ENTRADA DE DADOS INVÁLIDOS, COMO LETRAS, DATAS	E OUTROS CARACTERES,
        '//EXCETO NÚMEROS
        '//ENTRADA..: NENHUM
        '//SAIDA....: NENHUM
        '//--------------------------------------------------------------------------------
        On Error GoTo TrataErroLabel
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        '//Verifica se são números ou se é backspace
        If KeyAscii <> 8 And (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) Then
            KeyAscii = 0 'null
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
        Exit Sub

TrataErroLabel:
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImprimeGeral" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub
    ''' <summary>
    ''' Reads the scratch table of the requested report and names it REL_DESLIGADOS or REL_LIGADOS
    ''' in a new DataSet. It then binds it to the matching report, sets the company, title and
    ''' subtitle parameters and shows the report modally in frmViewRelatorios. Only the exact name
    ''' rptRelDesligados selects the disconnected branch; any other name, including rptRelligados,
    ''' selects the connected branch.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)

        On Error GoTo TrataErroLabel
        '
        Dim mStrSql As String
        Dim Ds As DataSet
        Dim RowRS As DataRow
        Dim dt As DataTable
        Dim dtRelLigados As DataTable
        Dim dtRelDesligados As DataTable
        Dim LImagem() As Byte

        Dim objEmpresas As New entidadeEmpresa
        Dim RepositorioEmpresa As New repositorioEmpresa
        Dim col As Object
        Dim impresso As Integer
        Dim dtGrupoA As DataTable
        Dim dtGrupoB As DataTable

        Dim rpt As ReportDocument = Nothing


        If vNomeRPT = "rptRelDesligados" Then

            dtRelDesligados = New DataTable
            dtRelDesligados.Columns.Add("IDENTIFICACAO", GetType(String))
            dtRelDesligados.Columns.Add("ROTA", GetType(String))
            dtRelDesligados.Columns.Add("NOME", GetType(String))
            dtRelDesligados.Columns.Add("ENDERECO", GetType(String))
            dtRelDesligados.Columns.Add("MEDIDOR", GetType(String))
            dtRelDesligados.Columns.Add("FASE", GetType(String))
            dtRelDesligados.Columns.Add("STATUS", GetType(String))
            dtRelDesligados.Columns.Add("DTSTATUS", GetType(String))
            dtRelDesligados.Columns.Add("ROTA_COMP", GetType(String))
            dtRelDesligados.Columns.Add("IMAGEM", GetType(Byte()))


            Ds = New DataSet
            mStrSql = ""

            mStrSql = "SELECT * FROM AUX_DESLIGADOS "
            objAtualizaBancoDados.QUERY_NAME = mStrSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


            If dt.Rows.Count > 0 Then

                For Each RowRS In dt.Rows
                    dtRelDesligados.Rows.Add(New Object() {RowRS!IDENTIFICACAO, RowRS!ROTA, RowRS!NOME, RowRS!ENDERECO, RowRS!MEDIDOR, RowRS!FASE, RowRS!STATUS, RowRS!DTSTATUS, RowRS!ROTA_COMP, LImagem})
                Next
            End If

            ' The DataSet handed to the report holds the table read from AUX_DESLIGADOS, renamed
            ' to REL_DESLIGADOS.
            Ds.Tables.Add(dt)
            Ds.Tables(0).TableName = "REL_DESLIGADOS"

            ' An empty scratch table ends the routine here with an information message, before any
            ' report object is created.
            If Ds.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Company fields come from sDadosEmpresa in cmdGerar_Click. The subtitle is trimmed,
            ' so " Com Medidor - Grupo (A) " is sent as "Com Medidor - Grupo (A)".
            rpt = New rptRelDesligados
            rpt.SetDataSource(Ds)
            rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
            rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
            rpt.SetParameterValue("cepempresa", sCepEmpresa)
            rpt.SetParameterValue("ufempresa", sUFempresa)
            rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
            rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
            rpt.SetParameterValue("foneempresa", sFoneEmpresa)
            rpt.SetParameterValue("websiteempresa", sWebEmpresa)

            rpt.SetParameterValue("titulo", istrTitulo)
            rpt.SetParameterValue("subtitulo", Trim(istrSubTitulo))

            ' frmViewRelatorios is used through its default form instance, and its rpt field
            ' receives the report before the zoom and caption are set.
            frmViewRelatorios.rpt = rpt
            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.Text = "Relatório Consumidor a Vencer"
            ' ShowDialog blocks until the viewer closes, so the report is closed and disposed only
            ' after the user has finished with it.
            frmViewRelatorios.ShowDialog()
            rpt.Close()
            rpt.Dispose()
        Else

            dtRelLigados = New DataTable
            dtRelLigados.Columns.Add("IDENTIFICACAO", GetType(String))
            dtRelLigados.Columns.Add("ROTA", GetType(String))
            dtRelLigados.Columns.Add("NOME", GetType(String))
            dtRelLigados.Columns.Add("ENDERECO", GetType(String))
            dtRelLigados.Columns.Add("MEDIDOR", GetType(String))
            dtRelLigados.Columns.Add("CONSUMO", GetType(String))
            dtRelLigados.Columns.Add("CONST", GetType(String))
            dtRelLigados.Columns.Add("FASE", GetType(String))
            dtRelLigados.Columns.Add("ROTA_COMP", GetType(String))
            dtRelLigados.Columns.Add("IMAGEM", GetType(Byte()))


            Ds = New DataSet
            mStrSql = ""

            mStrSql = "SELECT * FROM AUX_LIGADOS "
            objAtualizaBancoDados.QUERY_NAME = mStrSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


            If dt.Rows.Count > 0 Then

                For Each RowRS In dt.Rows
                    dtRelLigados.Rows.Add(New Object() {RowRS!IDENTIFICACAO, RowRS!ROTA, RowRS!NOME, RowRS!ENDERECO, RowRS!MEDIDOR, RowRS!CONSUMO, RowRS![CONST], RowRS!FASE, RowRS!ROTA_COMP, LImagem})
                Next
            End If

            Ds.Tables.Add(dt)
            Ds.Tables(0).TableName = "REL_LIGADOS"

            If Ds.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            rpt = New rptRelLigados
            rpt.SetDataSource(Ds)
            rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
            rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
            rpt.SetParameterValue("cepempresa", sCepEmpresa)
            rpt.SetParameterValue("ufempresa", sUFempresa)
            rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
            rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
            rpt.SetParameterValue("foneempresa", sFoneEmpresa)
            rpt.SetParameterValue("websiteempresa", sWebEmpresa)

            ' The connected report gets the month text as its title and the phase limits held in
            ' istrSubTitulo2 as its subtitle.
            rpt.SetParameterValue("titulo", "Consumo referente ao Mês/Ano: " & VB6.Format(dtpMesAno.Value, "mm/yyyy"))
            rpt.SetParameterValue("subtitulo", istrSubTitulo2)

            frmViewRelatorios.rpt = rpt
            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.Text = "Relatório Consumidor a Vencer"
            frmViewRelatorios.ShowDialog()
            rpt.Close()
            rpt.Dispose()
        End If


        Me.Cursor = System.Windows.Forms.Cursors.Default

        Exit Sub
TrataErroLabel:
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Drops and recreates both scratch tables, so every opening of the form starts with empty
    ''' tables of this layout. All columns are VARCHAR: NOME holds 100 characters, ENDERECO 200 and
    ''' the rest 20, which fits names cut to 30 and identifications such as 007.03.000125 (13
    ''' characters). Column names match the generators' INSERT statements and the fields lPrint
    ''' reads back.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Dim strdados As String
        Try

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_DESLIGADOS"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strdados = ""
            strdados = "create table AUX_DESLIGADOS ("
            strdados = strdados & "IDENTIFICACAO VARCHAR(20),"
            strdados = strdados & "ROTA VARCHAR(20),"
            strdados = strdados & "NOME VARCHAR(100),"
            strdados = strdados & "ENDERECO VARCHAR(200),"
            strdados = strdados & "MEDIDOR  VARCHAR(20),"
            strdados = strdados & "FASE VARCHAR(20),"
            strdados = strdados & "STATUS VARCHAR(20),"
            strdados = strdados & "ROTA_COMP VARCHAR(20),"
            strdados = strdados & "DTSTATUS  VARCHAR(20))"
            objExecAtualizaBancoDados.QUERY_NAME = strdados
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_LIGADOS"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strdados = ""
            strdados = "create table AUX_LIGADOS ("
            strdados = strdados & "IDENTIFICACAO VARCHAR(20),"
            strdados = strdados & "ROTA VARCHAR(20),"
            strdados = strdados & "NOME VARCHAR(100),"
            strdados = strdados & "ENDERECO VARCHAR(200),"
            strdados = strdados & "MEDIDOR  VARCHAR(20),"
            strdados = strdados & "CONSUMO VARCHAR(20),"
            strdados = strdados & "CONST VARCHAR(20),"
            strdados = strdados & "FASE VARCHAR(20),"
            strdados = strdados & "ROTA_COMP  VARCHAR(20))"
            objExecAtualizaBancoDados.QUERY_NAME = strdados
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted MySQL literal by doubling backslashes first and then
    ''' single quotes: Olho d'agua becomes Olho d''agua, and a\b becomes a\\b. Doubling backslashes
    ''' first keeps a backslash in the data from combining with the quote that follows it.
    ''' </summary>
    Private Function sEscapaSql(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    '
End Class
