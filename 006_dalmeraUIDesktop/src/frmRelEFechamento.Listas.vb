' Fills the form's selection lists (cities, route prefixes and reading dates), exports the
' statistics temp table to a semicolon-separated file, parses consumption ranges into a grid,
' toggles the inputs and receives the report mode from the calling form. SetaDados stores the
' conference and annual flags that LigDesObj reads, and it may check chkTrans, which
' PreencherListView uses to choose the invoice table. The export walks a fixed table of class
' filters against a fixed table of group codes. It queries the repository once per pair and writes
' one line per returned record. Each routine catches its own errors and shows them in a message
' box instead of passing them up.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmRelEFechamento
    Inherits System.Windows.Forms.Form
	'**Protótipo para Comparação dos dados
    '***
    'Referente ao relatório anual

#Region "Métodos"
    ''' <summary>
    ''' Fills the three filter lists in this order. Each filler catches its own errors, so a failure
    ''' in one still lets the next run.
    ''' </summary>
    Private Sub PreencherListView()
        Try
            PreencherListViewCidade(lvsCidades)
            PreencherListViewRotasPrefixo(lsvRotas)
            ' Because = binds tighter than And, this reads chkTrans.Checked And (chkPreviaFat not
            ' checked). That case alone gives "NF"; every other combination gives "NFTRANSICAO".
            PreencherListViewDataLeitura(lsvDtLeit, IIf(chkTrans.Checked And chkPreviaFat.Checked = False, "NF", "NFTRANSICAO"))
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherListView" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a header line, then one line per record of the temp statistics table for each group
    ''' code and class filter pair, to the path typed in txtArq. Output mode overwrites an existing
    ''' file.
    ''' </summary>
    Private Sub lExportarCSV()
        Dim iArqNum As Short

        Dim strLinha As String
        Dim iClasseTMP As Short
        Dim iGrupoTMP As Short
        Dim iSubLinha As Short
        ' aGrupoRes holds the codes sent as the query's GRUPO, and aGrupoSoc holds the label
        ' written for the same index, so the two arrays must stay aligned.
        Dim aGrupoRes(8) As String
        Dim aGrupoSoc(8) As String
        ' Column 1 holds the filters used by the Group A pass and column 2 those used by the Group
        ' B pass. Each index from 1 to 14 fills exactly one column, and row 0 is unused. aSubLinha
        ' shares the index, so row n of both describes one class.
        Dim aClasse(14, 2) As String
        Dim aSubLinha(14) As String
        Dim rsTemp As Object

        Dim rrsTemp As New ENTIDADE.entidadeTempEstatisItens
        Dim rtempTemp As New BLL.Repositorio.repositorioTempEstatisItens

        Dim rrsTemp2 As New ENTIDADE.entidadeTempEstatis
        Dim rtempTemp2 As New BLL.Repositorio.repositorioTempEstatis

        Try
            'TABELA QUE ARMAZENA QUAIS TOTAIS DE GRUPOS SERAO EMITIDOS. 
            aGrupoRes(0) = "A4"
            aGrupoRes(1) = "AV"
            aGrupoRes(2) = "AA"
            aGrupoRes(3) = "AL"
            aGrupoRes(4) = "ALS"
            aGrupoRes(5) = "ALP"
            aGrupoRes(6) = "AS"
            aGrupoRes(7) = "AX"
            aGrupoRes(8) = "B"
            'TABELA QUE ARMAZENA O NOME DO SOCIO DE CADA GRUPO QUE SERAO EMITIDOS.
            aGrupoSoc(0) = "Grupo A - Convencional"
            aGrupoSoc(1) = "Grupo A - Verde"
            aGrupoSoc(2) = "Grupo A - Azul"
            aGrupoSoc(3) = "Grupo A - Livre"
            aGrupoSoc(4) = "Grupo A - Livre Especial" ' ENTRADA DO P&D 2007/08
            aGrupoSoc(5) = "Grupo A - Livre Parcialmente Cativo" ' ENTRADA DO P&D 2007/08
            aGrupoSoc(6) = "Grupo A - Suprimento" ' ENTRADA DO P&D 2007/08
            aGrupoSoc(7) = "Grupo A - Horo-sazonal Suprimento" ' ENTRADA DO P&D 2007/08
            aGrupoSoc(8) = "Grupo B "
            'TABELA QUE ARMAZENA QUAIS SAO OS INTERVALOS E GRUPOS DE CLASSE MARCADOS NOS CONTROLES E QUE SERAO PROCESSADOS.
            aClasse(1, 2) = "CLASSE = '9104'"
            aClasse(2, 2) = "CLASSE = '9105'"
            aClasse(3, 2) = "CLASSE = '9106'"
            aClasse(4, 2) = "CLASSE = '9101'"
            aClasse(5, 1) = "CLASSE BETWEEN 0000 AND 3999"
            aClasse(6, 1) = "CLASSE BETWEEN 4000 AND 4999"
            aClasse(7, 1) = "CLASSE BETWEEN 5000 AND 5999"
            aClasse(8, 1) = "CLASSE BETWEEN 6100 AND 6199"
            aClasse(9, 1) = "CLASSE BETWEEN 6200 AND 6299"
            aClasse(10, 1) = "CLASSE BETWEEN 6300 AND 6399"
            aClasse(11, 1) = "CLASSE BETWEEN 6400 AND 6499"
            aClasse(12, 2) = "CLASSE BETWEEN 7200 AND 7299"
            aClasse(13, 1) = "(CLASSE BETWEEN 7100 AND 7199 OR CLASSE BETWEEN 7300 AND 7999) "
            aClasse(14, 2) = "CLASSE BETWEEN 8000 AND 8999"
            'TABELA QUE ARMAZENA O NOME DO SOCIO DE CADA CLASSE QUE SERAO EMITIDAS.
            aSubLinha(1) = "Residencial Baixa Renda (246)"
            aSubLinha(2) = "Residencial Baixa Renda (485)"
            aSubLinha(3) = "Residencial Baixa Renda (694)"
            aSubLinha(4) = "Residencial Normal"
            aSubLinha(5) = "Industrial"
            aSubLinha(6) = "Comercial"
            aSubLinha(7) = "Rural"
            aSubLinha(8) = "Poder Público Municipal"
            aSubLinha(9) = "Poder Público Estadual"
            aSubLinha(10) = "Poder Público Federal"
            aSubLinha(11) = "Iluminação Pública"
            aSubLinha(12) = "Água, Esgosto e Saneamento"
            aSubLinha(13) = "Serviço Público"
            aSubLinha(14) = "Consumo Próprio"

            'ADICIONANDO OS DADOS A STRING DE ACORDO COM A ORDEM DO CABEÇALHO.
            strLinha = ""
            ' Header fields are separated by ";" and end with a trailing ";". In data lines the
            ' group and class labels fill the first two columns, and MontaLinhasCsv supplies the
            ' rest.
            strLinha = strLinha & "Grupo;Classe;Zona;Livro;Conta;Nome;"
            strLinha = strLinha & "R$ Consumo Reativo Ponta;R$ Consumo Reativo Fora Ponta;"
            strLinha = strLinha & "R$ Demanda Reativa Ponta;R$ Demanda Reativa Fora Ponta;"
            strLinha = strLinha & "kWh Lido;kWh Faturado;R$ kWh Faturado;"
            strLinha = strLinha & "kWh Faturado. Ponta;R$ kWh Faturado Ponta;kWh Faturado Fora Ponta;R$ kWh Faturado Fora Ponta;"
            strLinha = strLinha & "kWh Devolvido Ponta;R$ kWh Devolvido Ponta;kWh Devolvido Fora Ponta;R$ kWh Devolvido Fora Ponta;"
            strLinha = strLinha & "kWh Ultrapassado Ponta;R$ kWh Ultrapassado Ponta;kWh Ultrapassado Fora Ponta;R$ kWh Ultrapassado Fora Ponta;"
            strLinha = strLinha & "kW Faturado;R$ kW Faturado;"
            strLinha = strLinha & "kW Faturado. Ponta;R$ kW Faturado Ponta;kW Faturado Fora Ponta;R$ kW Faturado Fora Ponta;"
            strLinha = strLinha & "kW Ultrapassado Ponta;R$ kW Ultrapassado Ponta;kW Ultrapassado Fora Ponta;R$ kW Ultrapassado Fora Ponta;"
            strLinha = strLinha & "R$ Desconto Provisório;R$ Desconto Realizado;R$ Devolução Diferença CCEE;R$ Cobrança Diferença CCEE;"
            strLinha = strLinha & "R$ Convênios;R$ Diversos;R$ Taxados;R$ Devolução;R$ Encargos Financeiros;R$ Retenção Federal;R$ CIP;R$ Juros ECE;R$ Diferença Eletrobrás;R$ Encargos;R$ Must;"
            strLinha = strLinha & "R$ Icms;R$ Pis;R$ Cofins;R$ Recebimentos Empresa;R$ Importe;R$ Total;Demanda Contratada Convencional;Demanda Contratada Ponta;Demanda Contratada Fora Ponta;"

            'ABERTURA DO ARQUIVO PARA GRAVAÇÃO.
            iArqNum = FreeFile()
            FileOpen(iArqNum, txtArq.Text, OpenMode.Output)
            'ESCREVER AS LINHAS NO ARQUIVO DE ACORDO COM OS PARAMENTOS CONTIDOS NESTE ARQUIVO.
            PrintLine(iArqNum, strLinha)

            '**********************************************************
            'PARA GRUPO "A"
            '**********************************************************
            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, 14, " Grupo A ")

            ' Group A pass: only classes with a column-1 filter (indices 5 to 11 and 13) are
            ' queried, each against all nine group codes from index 0 to 8. That makes 8 × 9 = 72
            ' repository calls.
            For iClasseTMP = 1 To 14
                If aClasse(iClasseTMP, 1) <> "" Then
                    iGrupoTMP = 0
                    
                    Do While iGrupoTMP <= 8
                        rrsTemp2.TABLE = istrTabTemp
                        rrsTemp2.GRUPO = aGrupoRes(iGrupoTMP)
                        rrsTemp2.CLASSE = aClasse(iClasseTMP, 1)
                        rsTemp = rtempTemp2.Select(rrsTemp2)

                        'ANALISANDO SE HÁ REGISTROS PARA PROCESSAMENTO.
                        If rsTemp.Count > 0 Then
                            'MONTAR UMA STRING PARA GRAVAR COMO UMA LINHA NO ARQUIVO.
                            For Each lrsTemp2 As ENTIDADE.entidadeTempEstatis In rsTemp
                                ' Each record line starts with the labels for the current group
                                ' and class indices.
                                strLinha = aGrupoSoc(iGrupoTMP) & ";" & aSubLinha(iClasseTMP) & ";"
                                strLinha = strLinha & MontaLinhasCsv(lrsTemp2)
                                'ESCREVENDO A LINHA.
                                PrintLine(iArqNum, strLinha)
                            Next
                        End If
                        iGrupoTMP = iGrupoTMP + 1
                    Loop
                End If
                ' The bar advances once per class index, skipped ones included, so it reaches its
                ' total of 14 when the loop ends.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Grupo A ")
            Next iClasseTMP

            '**********************************************************
            'PARA GRUPO "B"
            '**********************************************************
            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, 14, " Grupo B ")

            ' Picks the aClasse column that holds this index's filter. If neither column were
            ' filled, iSubLinha would keep the previous value, but every index from 1 to 14 fills
            ' one.
            For iClasseTMP = 1 To 14
                If aClasse(iClasseTMP, 1) <> "" Then
                    iSubLinha = 1
                ElseIf aClasse(iClasseTMP, 2) <> "" Then
                    iSubLinha = 2
                End If
                ' Column 1 classes were written by the Group A pass, so only column 2 ones are
                ' queried here.
                iGrupoTMP = IIf(iSubLinha = 2, 0, 9)
                Do While iGrupoTMP <= 8
                    rrsTemp2.TABLE = istrTabTemp
                    rrsTemp2.GRUPO = aGrupoRes(iGrupoTMP)
                    rrsTemp2.CLASSE = aClasse(iClasseTMP, iSubLinha)
                    rsTemp = rtempTemp2.Select(rrsTemp2)

                    'ANALISANDO SE HÁ REGISTROS PARA PROCESSAMENTO.
                    If rsTemp.Count > 0 Then
                        'MONTAR UMA STRING PARA GRAVAR COMO UMA LINHA NO ARQUIVO.
                        For Each lrsTemp2 As ENTIDADE.entidadeTempEstatis In rsTemp
                            strLinha = aGrupoSoc(iGrupoTMP) & ";" & aSubLinha(iClasseTMP) & ";"
                            strLinha = strLinha & MontaLinhasCsv(lrsTemp2)
                            'ESCREVENDO A LINHA.
                            PrintLine(iArqNum, strLinha)
                        Next
                    End If
                    iGrupoTMP = iGrupoTMP + 1
                Loop
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Grupo B ")
            Next iClasseTMP
            ' The file is closed only after both passes have finished, and the success message
            ' follows.
            FileClose(iArqNum)

            MessageBox.Show("Arquivo gerado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' Closes the file when a number was taken, so a failure partway through writing does
            ' not leave it open.
            If iArqNum > 0 Then FileClose(iArqNum)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lExportarCSV" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the reading dates for the chosen year and month range into vLista, one item per
    ''' returned record. pTabela "NF" reads through the NF repository; any other value uses the
    ''' transition repository.
    ''' </summary>
    Sub PreencherListViewDataLeitura(ByRef vLista As System.Windows.Forms.ListView, ByRef pTabela As String)
        Dim rsTempLeitura As Object

        'Criando os objetos.
        Dim rrsTempNf As New ENTIDADE.entidadeNf
        Dim rrepoTempNf As New BLL.Repositorio.repositorioNf
        Dim rrsTempNfTransicao As New ENTIDADE.entidadeNfTransicao
        Dim rrepoTempNfTransicao As New BLL.Repositorio.repositorioNfTransicao

        Try
            lblInfo.Text = " Buscando as faturas por data leitura atual, aguarde... "
            lblInfo.Refresh()

            'Limpa lista de datas de leituras
            With vLista
                ' Columns.Clear leaves zero columns, so the check below always passes and exactly
                ' one column is added.
                .Items.Clear()
                .Columns.Clear()

                If .Columns.Count <= 1 Then
                    ' Converts 1500 twips to pixels for the current screen: 100 px at 96 DPI,
                    ' where one pixel is 15 twips.
                    .Columns.Add("", "Leituras", CInt(VB6.TwipsToPixelsX(1500)))
                End If
            End With


            If pTabela = "NF" Then
                ' Each range bound is the year text followed by the selected month item's text.
                ' Both bounds share txtAno, so the range stays within one year.
                rrsTempNf.MESANOINI = txtAno.Text & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                rrsTempNf.MESANOFIM = txtAno.Text & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)
                'Executa o comando.
                rsTempLeitura = rrepoTempNf.SelectOthersTables_6(rrsTempNf)
            Else
                rrsTempNfTransicao.MESANOINI = txtAno.Text & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                rrsTempNfTransicao.MESANOFIM = txtAno.Text & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)
                'Executa o comando.
                rsTempLeitura = rrepoTempNfTransicao.SelectOthersTables_4(rrsTempNfTransicao)
            End If

            'Analisa se há registros.
            If rsTempLeitura.Count > 0 Then

                ' ProgressBar
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, rsTempLeitura.Count, "")

                Dim itemX As New ListViewItem

                If pTabela = "NF" Then
                    For Each lrsTemp As ENTIDADE.entidadeNf In rsTempLeitura
                        itemX = vLista.Items.Add(lrsTemp.DATALEIT)
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next
                Else
                    For Each lrsTemp As ENTIDADE.entidadeNfTransicao In rsTempLeitura
                        itemX = vLista.Items.Add(lrsTemp.DATALEIT)
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next
                End If
            End If

            ' The waiting message is cleared only on success; after an error it stays shown.
            lblInfo.Text = ""
            lblInfo.Refresh()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherListViewDataLeitura" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills vLista with the ROTA_QUATRO value of each record from the NF repository query, which
    ''' is sent an entity with no fields set.
    ''' </summary>
    Sub PreencherListViewRotasPrefixo(ByRef vLista As System.Windows.Forms.ListView)
        Dim rsTempRotas As Object

        'Criando os objetos.
        Dim rrsTempNf As New ENTIDADE.entidadeNf
        Dim rrepoTempNf As New BLL.Repositorio.repositorioNf

        Try
            'Limpa lista de prefixos
            With vLista
                .Items.Clear()
                .Columns.Clear()

                If .Columns.Count <= 1 Then
                    ' 1000 twips is about 67 px at 96 DPI.
                    .Columns.Add("", "Prefixo", CInt(VB6.TwipsToPixelsX(1000)))
                End If
            End With

            rsTempRotas = rrepoTempNf.SelectOthersTables_5(rrsTempNf)
            'Analisa se há registros.
            If rsTempRotas.Count > 0 Then
                Dim itemX As New ListViewItem

                For Each lrsTemp As ENTIDADE.entidadeNf In rsTempRotas
                    itemX = vLista.Items.Add(lrsTemp.ROTA_QUATRO)
                Next
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherListViewRotasPrefixo" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills vLista with each municipality's name and zone, widens the name column to fit the
    ''' longest name, then passes the list to CheckAllListView with True.
    ''' </summary>
    Sub PreencherListViewCidade(ByRef vLista As System.Windows.Forms.ListView)
        Dim lstrNome As String
        Dim lstrZona As String
        Dim iCont As Integer

        'Criando os objetos.
        Dim rrsTempMunic As New ENTIDADE.entidadeMunic
        Dim rrepoTempMunic As New BLL.Repositorio.repositorioMunic
        Dim rsTempMunic As Object

        Try
            'Limpa lista de cidades
            With vLista
                .Items.Clear()
                .Columns.Clear()

                If .Columns.Count <= 1 Then
                    ' These widths are in pixels, not twips. Column 0 is resized after loading.
                    .Columns.Add("", "Nome", 160)
                    .Columns.Add("Zona", 50)
                End If
            End With


            'No comando SQL caso seja necessário, associe um parametro da Entidade rrsTempMunic 
            rsTempMunic = rrepoTempMunic.Select_2(rrsTempMunic)

            'Analisa se há registros.
            If rsTempMunic.Count > 0 Then
                For Each lrsTempMunic As ENTIDADE.entidadeMunic In rsTempMunic

                    ' IIf evaluates both branches. Null database values become empty strings
                    ' before trimming.
                    lstrNome = Trim(IIf(IsDBNull(lrsTempMunic.NOME), "", lrsTempMunic.NOME))
                    lstrZona = Trim(IIf(IsDBNull(lrsTempMunic.ZONA), "", lrsTempMunic.ZONA))

                    'Adiciona a lista
                    With vLista
                        .Items.Add(lstrNome)
                        ' The item just added is the last one, at index Count - 1, and the zone
                        ' goes into its second column.
                        .Items(.Items.Count - 1).SubItems.Add(lstrZona)
                    End With

                    'Definindo o maior comprimento da coleção para dimensionar a coluna.
                    If iCont < Len(lstrNome) Then
                        iCont = Len(lstrNome)
                    End If
                Next lrsTempMunic

                ' The width is 200 twips per character of the longest name. For example, 12
                ' characters give 2400 twips, which is 160 px at 96 DPI. With no records the
                ' column keeps its 160 px.
                vLista.Columns(0).Width = VB6.TwipsToPixelsX(iCont * 200)
            End If

            ' CheckAllListView is called only when the list has items.
            If vLista.Items.Count > 0 Then
                CheckAllListView(vLista, True)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherListViewCidade" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a list of upper limits, each ending in ";", into grid rows of (lower, upper). For
    ''' example, "30;100;" gives rows 0–30 and 31–100, because the lower bound moves to 31 after the
    ''' first row.
    ''' </summary>
    Private Sub PegarFaixaRes(ByVal astrFaixa As String, ByVal amfgAux As AxMSFlexGridLib.AxMSFlexGrid)
        Try
            Dim iInd As Short
            Dim iPos As Short
            Dim iLimMin As Integer
            Dim iLimMax As Integer

            With amfgAux
                ' Redraw is off while rows are built. AddItem followed by Rows = 0 leaves the grid
                ' empty before the loop appends rows.
                .Redraw = False
                .Clear()
                .AddItem("")
                .Rows = 0

                iLimMin = 0
                iLimMax = 0

                iInd = 1
                iPos = 0
                Do While iInd <= Len(astrFaixa)
                    ' Every value needs a closing ";". For a last value without one, InStr returns
                    ' 0 and the length iPos - iInd goes negative, so Mid throws and the catch
                    ' reports it.
                    iPos = InStr(iInd, astrFaixa, ";")

                    ' Val reads leading digits and gives 0 for text that does not start with a
                    ' number.
                    iLimMax = CInt(Val(Mid(astrFaixa, iInd, iPos - iInd)))

                    .Rows = .Rows + 1
                    .TextMatrix(.Rows - 1, 0) = iLimMin
                    .TextMatrix(.Rows - 1, 1) = iLimMax

                    ' The lower bound moves past the upper one only when the range grew. An upper
                    ' limit at or below the current lower bound leaves it unchanged, so "0;" gives
                    ' the row 0–0 and the next row still starts at 0.
                    If iLimMin < iLimMax Then
                        iLimMin = iLimMax + 1
                    End If

                    iInd = iPos + 1
                Loop
                .Redraw = True
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PegarFaixaRes" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables the inputs together according to ablnModo. chkTrans and the month combos
    ''' also follow the mode flags set by SetaDados.
    ''' </summary>
    Private Sub LigDesObj(ByVal ablnModo As Boolean)
        Try
            ' chkTrans can be enabled only when the form is in neither conference mode
            ' (iblnTotalizado) nor annual mode; otherwise it follows ablnModo.
            chkTrans.Enabled = IIf(iblnTotalizado = False, IIf(iblnAnual = True, False, ablnModo), False)
            cmbSocios.Enabled = ablnModo
            txtAno.Enabled = ablnModo
            ' In annual mode SetaDados fixes the range to the whole month list, so these combos
            ' stay disabled.
            cmbMesIni.Enabled = IIf(iblnAnual = True, False, ablnModo)
            cmbMesFim.Enabled = IIf(iblnAnual = True, False, ablnModo)
            chkGrupoA.Enabled = ablnModo
            chkGrupoB.Enabled = ablnModo
            cmbRotaIni.Enabled = ablnModo
            cmbRotaFim.Enabled = ablnModo
            lsvRotas.Enabled = ablnModo
            cmbModelo.Enabled = ablnModo
            lvsCidades.Enabled = ablnModo
            MSFGridRes.Enabled = ablnModo
            MSFGridTarifa.Enabled = ablnModo
            txtArq.Enabled = ablnModo
            cmdPasta.Enabled = ablnModo
            chkPreviaFat.Enabled = ablnModo
            cmdImprimir.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo
            chkRen863_2019.Enabled = ablnModo

            ' Processes pending window messages so the new enabled states show at once.
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDesObj" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "Eventos usados para setar alterar uma rotina chamada por outro formulario"
    ''' <summary>
    ''' Called by the opening form to set the NF table name and the report mode. Conference mode
    ''' takes precedence over annual mode when both flags are True.
    ''' </summary>
    Public Sub SetaDados(ByVal astrTabelaNf As String, ByVal ablnConferencia As Boolean, ByVal ablnAnual As Boolean)
        Try
            istrTabNf = astrTabelaNf
            iblnTotalizado = ablnConferencia
            chkTrans.Enabled = Not ablnConferencia
            iblnAnual = ablnAnual

            If ablnConferencia = True Then
                Me.Text = "Relatório de Conferência"
                ' Inside this branch the IIf always yields Checked, so conference mode starts with
                ' chkTrans checked, and the box stays disabled.
                chkTrans.CheckState = IIf(ablnConferencia = True, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
                ' Disables the main form's menu entry for this report.
                My.Forms.frmPrincipal.mnuRelatorio_ConferenciaFaturamento.Enabled = False
                chkPreviaFat.Visible = True
            ElseIf ablnAnual = True Then
                Me.Text = "Relatório Anual do Fechamento de Faturamento"
                ' Selects the first and last month so the range covers every listed month.
                cmbMesIni.SelectedIndex = 0
                cmbMesFim.SelectedIndex = cmbMesFim.Items.Count - 1
                My.Forms.frmPrincipal.mnuRelatorio_Fechamento_TotalFaturamentoAnual.Enabled = False
                cmbMesIni.Enabled = False
                cmbMesFim.Enabled = False
                chkTrans.Enabled = False
            Else
                Me.Text = "Relatório de Fechamento de Faturamento"
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaDados" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets iblnQuebra and blanks strCol rows 1 to 4, columns 1 to 30; entries at index 0 are
    ''' left as they are. The function returns no value.
    ''' </summary>
    Private Function LimpaCols()
        Dim iInd As Short
        Dim iInd2 As Short

        Try
            iblnQuebra = False

            '*Protótipo para Comparação dos dados
            For iInd = 1 To 4 'Limites de Consumos
                For iInd2 = 1 To 30 ' COD BESC
                    strCol(iInd, iInd2) = ""
                Next
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LimpaCols" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

End Class
