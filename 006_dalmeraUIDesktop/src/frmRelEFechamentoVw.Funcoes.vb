' Fills the report form's selection lists, exports grouped statistics to a semicolon-separated
' file, and turns controls on and off to match the report mode. SetaDados stores the NF table name
' and the conference and annual flags in form fields, and LigDesObj reads those flags, so
' SetaDados has to run first for the mode to hold. PreencherListView loads the city, route-prefix
' and reading-date lists, taking the dates from NF or NFTRANSICAO depending on two checkboxes.
' lExportarCSV writes a header and then one line per row read from the temporary statistics table
' named by istrTabTemp, in two passes over class filters and tariff groups. Each routine catches
' its own errors and shows them in a message box, while the two insert helpers return False
' instead.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmRelEFechamentoVw
    Inherits System.Windows.Forms.Form
#Region "Funcoes"
    ''' <summary>
    ''' Returns True only when the repository Insert completes without throwing. Any exception is
    ''' swallowed and turned into False, so the caller learns nothing about the cause.
    ''' </summary>
    Private Function lInsertFatura(ByRef objFatura As dalmera.ENTIDADE.entidadeFatura) As Boolean
        Dim objRepositorioFatura As New dalmera.BLL.Repositorio.repositorioFatura
        Try
            objRepositorioFatura.Insert(objFatura)
            lInsertFatura = True
        Catch ex As Exception
            lInsertFatura = False
        End Try
    End Function
    ''' <summary>
    ''' Same pattern as lInsertFatura, applied to one invoice item: True on a completed Insert,
    ''' False on any exception.
    ''' </summary>
    Private Function lInsertFaturaItens(ByRef objFaturaItens As dalmera.ENTIDADE.entidadeFaturaItens) As Boolean
        Dim objRepositorioFaturaItens As New dalmera.BLL.Repositorio.repositorioFaturaItens
        Try
            objRepositorioFaturaItens.Insert(objFaturaItens)
            lInsertFaturaItens = True
        Catch ex As Exception
            lInsertFaturaItens = False
        End Try
    End Function
    ''' <summary>
    ''' Both combos share one Try, so an error while filling the start combo also skips the end
    ''' combo.
    ''' </summary>
    Private Sub PreencheCombobox()
        Try
            Call PreencherRotasNF(cmbRotaIni, "Ini")
            Call PreencherRotasNF(cmbRotaFim, "Fim")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencheCombobox", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The cities are loaded first, then the route prefixes, then the reading dates. Because each
    ''' Preencher routine handles its own errors, a failure in one does not stop the others.
    ''' </summary>
    Private Sub PreencherListView()
        Try
            Call PreencherListViewCidade(lvsCidades)
            Call PreencherListViewRotasPrefixo(lsvRotas)
            ' The table is "NF" only when both boxes are unchecked. Checking either one switches
            ' to "NFTRANSICAO"; for example, chkTrans off and chkPreviaFat on gives NFTRANSICAO.
            Dim strTabela As String = IIf(chkTrans.Checked = False And chkPreviaFat.Checked = False, "NF", "NFTRANSICAO")
            Call PreencherListViewDataLeitura(lsvDtLeit, strTabela)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherListView", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Writes to the path typed in txtArq. The Output mode replaces any existing file at that path.
    ''' Each data line is the group label, the class label, and then the text MontaLinhasCsv builds
    ''' from one statistics row.
    ''' </summary>
    Private Sub lExportarCSV()
        'Estrutura Resultado Total Geral
        Dim iarrGruposTarifa(8) As String
        ' iarrGruposTarifa and iarrGruposClasses are parallel by index. The code at index n is
        ' sent as the GRUPO filter, and the label at the same index is written as the line's first
        ' column; for example, index 8 pairs "B" with "Grupo B ".
        Dim iarrGruposClasses(8) As String
        ' Row index 1-14 matches istrClienteTotal, which supplies the class label for each output
        ' line. Column 1 holds the filter of the Group A pass, column 2 that of the Group B
        ' pass, which reads only rows with no column 1 entry. Row 0 is unused, as are rows 0 of
        ' istrClienteTotal.
        Dim istrClasseTarifa(14, 2) As String
        Dim istrClienteTotal(14) As String
        ' This variable first holds the header line and is then reused to build each data line.
        Dim istrCabecalho As String
        Dim mbytIndice As Short
        ' mintArquivo starts at 0 and FreeFile returns a positive number, so the Catch block can
        ' tell whether a file was opened.
        Dim mIntFila, mIntColuna, mintArquivo As Short
        ' The list is declared as Object, so Count and For Each are resolved at run time on
        ' whatever the repository returns.
        Dim objListaAux As Object
        Dim objEntidadeTempEstatisItens As New dalmera.ENTIDADE.entidadeTempEstatisItens
        Dim objRepTempEstatisItens As New dalmera.BLL.Repositorio.repositorioTempEstatisItens
        ' One entity object is reused for every query. TABLE, GRUPO and CLASSE are overwritten
        ' before each Select, so no filter carries over between calls.
        Dim objEntidadeTempEstatis As New dalmera.ENTIDADE.entidadeTempEstatis
        Dim objRepTempEstatis As New dalmera.BLL.Repositorio.repositorioTempEstatis
        Try
            iarrGruposTarifa(0) = "A4"
            iarrGruposTarifa(1) = "AV"
            iarrGruposTarifa(2) = "AA"
            iarrGruposTarifa(3) = "AL"
            iarrGruposTarifa(4) = "ALS"
            iarrGruposTarifa(5) = "ALP"
            iarrGruposTarifa(6) = "AS"
            iarrGruposTarifa(7) = "AX"
            iarrGruposTarifa(8) = "B"

            iarrGruposClasses(0) = "Grupo A - Convencional"
            iarrGruposClasses(1) = "Grupo A - Verde"
            iarrGruposClasses(2) = "Grupo A - Azul"
            iarrGruposClasses(3) = "Grupo A - Livre"
            iarrGruposClasses(4) = "Grupo A - Livre Especial"
            iarrGruposClasses(5) = "Grupo A - Livre Parcialmente Cativo"
            iarrGruposClasses(6) = "Grupo A - Suprimento"
            iarrGruposClasses(7) = "Grupo A - Horo-sazonal Suprimento"
            iarrGruposClasses(8) = "Grupo B "

            ' Rows 1-4, 12 and 14 fill only column 2, and rows 5-11 and 13 fill only column 1.
            ' That gives 8 rows for the Group A pass and 6 for the Group B pass. The values are
            ' condition text passed as CLASSE; row 13's parentheses keep its two ranges as one
            ' condition if the text is joined to others with AND.
            istrClasseTarifa(1, 2) = "CLASSE = '9104'"
            istrClasseTarifa(2, 2) = "CLASSE = '9105'"
            istrClasseTarifa(3, 2) = "CLASSE = '9106'"
            istrClasseTarifa(4, 2) = "CLASSE = '9101'"
            istrClasseTarifa(5, 1) = "CLASSE BETWEEN 0000 AND 3999"
            istrClasseTarifa(6, 1) = "CLASSE BETWEEN 4000 AND 4999"
            istrClasseTarifa(7, 1) = "CLASSE BETWEEN 5000 AND 5999"
            istrClasseTarifa(8, 1) = "CLASSE BETWEEN 6100 AND 6199"
            istrClasseTarifa(9, 1) = "CLASSE BETWEEN 6200 AND 6299"
            istrClasseTarifa(10, 1) = "CLASSE BETWEEN 6300 AND 6399"
            istrClasseTarifa(11, 1) = "CLASSE BETWEEN 6400 AND 6499"
            istrClasseTarifa(12, 2) = "CLASSE BETWEEN 7200 AND 7299"
            istrClasseTarifa(13, 1) = "(CLASSE BETWEEN 7100 AND 7199 OR CLASSE BETWEEN 7300 AND 7999) "
            istrClasseTarifa(14, 2) = "CLASSE BETWEEN 8000 AND 8999"

            istrClienteTotal(1) = "Residencial Baixa Renda (246)"
            istrClienteTotal(2) = "Residencial Baixa Renda (485)"
            istrClienteTotal(3) = "Residencial Baixa Renda (694)"
            istrClienteTotal(4) = "Residencial Normal"
            istrClienteTotal(5) = "Industrial"
            istrClienteTotal(6) = "Comercial"
            istrClienteTotal(7) = "Rural"
            istrClienteTotal(8) = "Poder Público Municipal"
            istrClienteTotal(9) = "Poder Público Estadual"
            istrClienteTotal(10) = "Poder Público Federal"
            istrClienteTotal(11) = "Iluminação Pública"
            istrClienteTotal(12) = "Água, Esgosto e Saneamento"
            istrClienteTotal(13) = "Serviço Público"
            istrClienteTotal(14) = "Consumo Próprio"

            ' Column order here must match the field order MontaLinhasCsv produces after the two
            ' label columns.
            istrCabecalho = ""
            istrCabecalho = istrCabecalho & "Grupo;Classe;Zona;Livro;Conta;Nome;"
            istrCabecalho = istrCabecalho & "R$ Consumo Reativo Ponta;R$ Consumo Reativo Fora Ponta;"
            istrCabecalho = istrCabecalho & "R$ Demanda Reativa Ponta;R$ Demanda Reativa Fora Ponta;"
            istrCabecalho = istrCabecalho & "kWh Lido;kWh Faturado;R$ kWh Faturado;"
            istrCabecalho = istrCabecalho & "kWh Faturado. Ponta;R$ kWh Faturado Ponta;kWh Faturado Fora Ponta;R$ kWh Faturado Fora Ponta;"
            istrCabecalho = istrCabecalho & "kWh Devolvido Ponta;R$ kWh Devolvido Ponta;kWh Devolvido Fora Ponta;R$ kWh Devolvido Fora Ponta;"
            istrCabecalho = istrCabecalho & "kWh Ultrapassado Ponta;R$ kWh Ultrapassado Ponta;kWh Ultrapassado Fora Ponta;R$ kWh Ultrapassado Fora Ponta;"
            istrCabecalho = istrCabecalho & "kW Faturado;R$ kW Faturado;"
            istrCabecalho = istrCabecalho & "kW Faturado. Ponta;R$ kW Faturado Ponta;kW Faturado Fora Ponta;R$ kW Faturado Fora Ponta;"
            istrCabecalho = istrCabecalho & "kW Ultrapassado Ponta;R$ kW Ultrapassado Ponta;kW Ultrapassado Fora Ponta;R$ kW Ultrapassado Fora Ponta;"
            istrCabecalho = istrCabecalho & "R$ Desconto Provisório;R$ Desconto Realizado;R$ Devolução Diferença CCEE;R$ Cobrança Diferença CCEE;"
            istrCabecalho = istrCabecalho & "R$ Convênios;R$ Diversos;R$ Taxados;R$ Devolução;R$ Encargos Financeiros;R$ Retenção Federal;R$ CIP;R$ Juros ECE;R$ Diferença Eletrobrás;R$ Encargos;R$ Must;"
            istrCabecalho = istrCabecalho & "R$ Icms;R$ Pis;R$ Cofins;R$ Recebimentos Empresa;R$ Importe;R$ Total;Demanda Contratada Convencional;Demanda Contratada Ponta;Demanda Contratada Fora Ponta;"

            'exportar todos os registros do relatório de Estatística descriminando as faixas de tarifas
            mintArquivo = FreeFile()
            ' An empty or invalid path makes FileOpen throw, which is reported by the Catch below.
            FileOpen(mintArquivo, txtArq.Text, OpenMode.Output)
            PrintLine(mintArquivo, istrCabecalho)

            ' The progress bar is started with 14, the number of class rows, and is then stepped
            ' once per row.
            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, 14, " Grupo A ")
            ' Every row with a column-1 filter is queried against all nine tariff codes, so this
            ' pass runs 8 × 9 = 72 Selects. Output is ordered by class row, then by tariff code in
            ' array order.
            For mIntFila = 1 To 14 '14 classes por grupo
                If istrClasseTarifa(mIntFila, 1) <> "" Then
                    For mIntColuna = 0 To 8
                        objEntidadeTempEstatis.TABLE = istrTabTemp
                        objEntidadeTempEstatis.GRUPO = iarrGruposTarifa(mIntColuna)
                        objEntidadeTempEstatis.CLASSE = istrClasseTarifa(mIntFila, 1)
                        objListaAux = objRepTempEstatis.Select(objEntidadeTempEstatis)
                        If objListaAux.Count > 0 Then
                            For Each objTempEstatis As dalmera.ENTIDADE.entidadeTempEstatis In objListaAux
                                ' Example: row 6 with column 0 gives "Grupo A -
                                ' Convencional;Comercial;" followed by the row's fields.
                                istrCabecalho = iarrGruposClasses(mIntColuna) & ";" & istrClienteTotal(mIntFila) & ";"
                                istrCabecalho = istrCabecalho & MontaLinhasCsv(objTempEstatis)
                                PrintLine(mintArquivo, istrCabecalho)
                            Next
                        End If
                    Next
                End If
                ' The step also runs for rows that were skipped, so the bar always reaches its
                ' 14-step total.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Grupo A ")
            Next

            ' This pass also tries all nine tariff codes for each qualifying row, which gives 6 ×
            ' 9 = 54 Selects. The first column comes from the tariff index, not from the pass.
            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, 14, " Grupo B ")
            For mIntFila = 1 To 14 '14 classes por grupo
                ' The Group B pass queries only the rows with a filter in column 2; the column 1
                ' rows were written by the Group A pass. If a row had neither, mbytIndice would
                ' keep the previous row's value.
                If istrClasseTarifa(mIntFila, 1) <> "" Then
                    mbytIndice = 1
                ElseIf istrClasseTarifa(mIntFila, 2) <> "" Then
                    mbytIndice = 2
                End If
                ' Only rows resolved to column 2 are queried, so the CLASSE filter below always
                ' reads column 2.
                If mbytIndice = 2 Then
                For mIntColuna = 0 To 8
                    objEntidadeTempEstatis.TABLE = istrTabTemp
                    objEntidadeTempEstatis.GRUPO = iarrGruposTarifa(mIntColuna)
                    objEntidadeTempEstatis.CLASSE = istrClasseTarifa(mIntFila, mbytIndice)
                    objListaAux = objRepTempEstatis.Select(objEntidadeTempEstatis)
                    If objListaAux.Count > 0 Then
                        For Each objTempEstatis As dalmera.ENTIDADE.entidadeTempEstatis In objListaAux
                            istrCabecalho = iarrGruposClasses(mIntColuna) & ";" & istrClienteTotal(mIntFila) & ";"
                            istrCabecalho = istrCabecalho & MontaLinhasCsv(objTempEstatis)
                            PrintLine(mintArquivo, istrCabecalho)
                        Next
                    End If
                Next
                End If
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Grupo B ")
            Next
            ' The file is closed and success reported only after both passes finish.
            FileClose(mintArquivo)
            MessageBox.Show("Arquivo gerado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' Closes the file only if FreeFile had already run, so a failure before opening does
            ' not try to close handle 0.
            If mintArquivo <> 0 Then FileClose(mintArquivo)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lExportarCSV", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Any pTabela other than "NF" reads from the transition table. The month range is the year
    ''' text followed by the selected month item's text, built the same way for both tables.
    ''' </summary>
    Public Sub PreencherListViewDataLeitura(ByRef vLista As ListView, ByRef pTabela As String)
        Dim objListaAux As Object
        Dim objEntidadeFatura As New dalmera.ENTIDADE.entidadeNf
        Dim objRepFatura As New dalmera.BLL.Repositorio.repositorioNf
        Dim objEntidadeFaturaSipl As New ENTIDADE.entidadeNfTransicao
        Dim objRepFaturaSipl As New dalmera.BLL.Repositorio.repositorioNfTransicao

        Try
            lblInfo.Text = " Buscando as faturas por data leitura atual, aguarde... "
            lblInfo.Refresh()

            'Limpar listview
            With vLista
                .Items.Clear()
                .Columns.Clear()
                ' Columns were just cleared, so the count is 0 and the single column is added on
                ' every call.
                If Not .Columns.Count > 1 Then
                    ' The width is given in twips and converted to pixels for the current screen.
                    .Columns.Add("", "Leituras", CInt(VB6.TwipsToPixelsX(1500)))
                End If
            End With

            If pTabela = "NF" Then
                objEntidadeFatura.MESANOINI = txtAno.Text & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                objEntidadeFatura.MESANOFIM = txtAno.Text & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)
                objListaAux = objRepFatura.SelectOthersTables_6(objEntidadeFatura)
            Else
                objEntidadeFaturaSipl.MESANOINI = txtAno.Text & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                objEntidadeFaturaSipl.MESANOFIM = txtAno.Text & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)
                objListaAux = objRepFaturaSipl.SelectOthersTables_4(objEntidadeFaturaSipl)
            End If

            If objListaAux.Count > 0 Then
                ' The progress total is the number of returned rows, and each added date steps it
                ' once.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, objListaAux.Count, "")
                Dim lvItem As New ListViewItem
                If pTabela = "NF" Then
                    For Each objFaturamento As dalmera.ENTIDADE.entidadeNf In objListaAux
                        lvItem = vLista.Items.Add(objFaturamento.DATALEIT)
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next
                Else
                    For Each objFaturamentoSipl As ENTIDADE.entidadeNfTransicao In objListaAux
                        lvItem = vLista.Items.Add(objFaturamentoSipl.DATALEIT)
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next
                End If
            End If

            ' The status label is cleared only on success; after an error it keeps the searching
            ' text.
            lblInfo.Text = ""
            lblInfo.Refresh()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherListViewDataLeitura", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Queries with an empty entity and adds each ROTA_QUATRO value as one item, in the order the
    ''' repository returns them.
    ''' </summary>
    Public Sub PreencherListViewRotasPrefixo(ByRef vLista As ListView)
        Dim objListaAux As Object
        Dim objEntidadeNf As New dalmera.ENTIDADE.entidadeNf
        Dim objRepositorioNf As New dalmera.BLL.Repositorio.repositorioNf

        Try
            'limpar listview
            With vLista
                .Items.Clear()
                .Columns.Clear()
                ' After Columns.Clear this test always passes, so the Prefixo column is recreated
                ' on each call.
                If Not .Columns.Count > 1 Then
                    .Columns.Add("", "Prefixo", CInt(VB6.TwipsToPixelsX(1000)))
                End If
            End With

            objListaAux = objRepositorioNf.SelectOthersTables_5(objEntidadeNf)

            If objListaAux.Count > 0 Then
                Dim lvItem As New ListViewItem
                For Each objEntidade As dalmera.ENTIDADE.entidadeNf In objListaAux
                    lvItem = vLista.Items.Add(objEntidade.ROTA_QUATRO)
                Next
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherListViewRotasPrefixo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills name and zone columns and then checks every item. The name column is widened to fit
    ''' the longest name; when the query returns nothing it keeps its initial 160-pixel width.
    ''' </summary>
    Public Sub PreencherListViewCidade(ByRef vLista As ListView)
        Dim strNome, strZona As String
        Dim mintMaior As Integer
        Dim objListaAux As Object
        Dim objEntidadeMunic As New dalmera.ENTIDADE.entidadeMunic
        Dim objRepositorioMunic As New dalmera.BLL.Repositorio.repositorioMunic

        Try
            'limpar listview
            With vLista
                .Items.Clear()
                .Columns.Clear()
                If Not .Columns.Count > 1 Then
                    .Columns.Add("", "Nome", 160)
                    .Columns.Add("Zona", 50)
                End If
            End With

            objListaAux = objRepositorioMunic.Select_2(objEntidadeMunic)
            If objListaAux.Count > 0 Then
                For Each objMunic As dalmera.ENTIDADE.entidadeMunic In objListaAux
                    ' A DBNull name or zone becomes an empty string before trimming, so every row
                    ' still gets both columns.
                    strNome = Trim(IIf(IsDBNull(objMunic.NOME), "", objMunic.NOME))
                    strZona = Trim(IIf(IsDBNull(objMunic.ZONA), "", objMunic.ZONA))

                    With vLista
                        .Items.Add(strNome)
                        ' The zone is attached to the last item, which is the one added on the
                        ' line above.
                        .Items(.Items.Count - 1).SubItems.Add(strZona)
                    End With

                    If mintMaior < Len(strNome) Then mintMaior = Len(strNome)
                Next
                ' Allows 200 twips per character of the longest name. Example: a 12-character name
                ' gives 2400 twips, converted to pixels.
                vLista.Columns.Item(0).Width = CInt(VB6.TwipsToPixelsX(mintMaior * 200))
            End If

            ' CheckAllListView runs only when items exist, so the whole city list starts out
            ' checked.
            If vLista.Items.Count > 0 Then Call CheckAllListView(vLista, True)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherListViewCidade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Parses a ';'-terminated list of upper limits into grid rows of (start, limit). Example:
    ''' "100;200;" gives rows (0,100) and (101,200). Every value must be followed by ';', because
    ''' the length passed to Mid depends on finding the next separator.
    ''' </summary>
    Private Sub PegarFaixaRes(ByVal astrFaixa As String, ByVal amfgAux As AxMSFlexGridLib.AxMSFlexGrid)

        Dim l, m As Short
        Dim i, vlrfx As Integer

        Try
            With amfgAux
                .Redraw = False
                ' Clearing, adding a blank row and then setting Rows to 0 leaves the grid empty,
                ' so the first parsed range goes to row 0.
                .Clear()
                .AddItem("")
                .Rows = 0
                i = 0
                vlrfx = 0
                l = 1
                m = 0

                Do While l <= Len(astrFaixa)
                    m = InStr(l, astrFaixa, ";")

                    ' Val reads the leading number of the slice; text that is not numeric yields
                    ' 0.
                    vlrfx = Val(Mid(astrFaixa, l, m - l))
                    .Rows = .Rows + 1
                    .TextMatrix(.Rows - 1, 0) = i
                    .TextMatrix(.Rows - 1, 1) = vlrfx

                    ' The next start moves only when the new limit is above the current start.
                    ' With "100;50;" the second row becomes (101,50) and the start stays at 101.
                    If i < vlrfx Then
                        i = vlrfx + 1
                    End If

                    l = m + 1
                Loop

                .Redraw = True
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PegarFaixaRes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' ablnModo enables or disables the form's inputs together, typically around a long operation.
    ''' Some controls also follow the mode flags set by SetaDados.
    ''' </summary>
    Private Sub LigDesObj(ByVal ablnModo As Boolean)

        'Rotina de tratamento de erro.

        Try
            ' chkTrans follows ablnModo only when the report is neither a conference nor annual;
            ' in either of those modes it stays disabled. Example: conference off, annual off,
            ' ablnModo True gives enabled.
            chkTrans.Enabled = IIf(Not iblnTotalizado, IIf(iblnAnual, False, ablnModo), False)

            'Controles e objetos do Parametro de emissão
            cmbSocios.Enabled = ablnModo

            'Ano
            txtAno.Enabled = ablnModo

            'mes
            cmbMesIni.Enabled = IIf(iblnAnual, False, ablnModo)
            ' In annual mode both month combos stay locked on the full-year range chosen by
            ' SetaDados.
            cmbMesFim.Enabled = IIf(iblnAnual, False, ablnModo)

            'Grupos
            chkGrupoA.Enabled = ablnModo
            chkGrupoB.Enabled = ablnModo

            'Rotas
            cmbRotaIni.Enabled = ablnModo
            cmbRotaFim.Enabled = ablnModo
            lsvRotas.Enabled = ablnModo
            'Modelo
            cmbModelo.Enabled = ablnModo

            'Cidades e Grade de responsáveis antigos
            lvsCidades.Enabled = ablnModo
            MSFGridRes.Enabled = ablnModo
            'Grade tarifas para B2
            MSFGridTarifa.Enabled = ablnModo

            'Pasta Relatórios em Excel
            txtArq.Enabled = ablnModo
            cmdPasta.Enabled = ablnModo

            'Plotar em previa da fatura
            chkPreviaFat.Enabled = ablnModo

            'Botões de controle 
            cmdImprimir.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo

            'INIBIÇÂO CONTA FATURA SUPERIOR A 863 REAIS REN 863
            chkRen863_2019.Enabled = ablnModo

            'Aguardando coleta de dados das parciais
            Application.DoEvents()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDesObj", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Stores the NF table name and the mode flags that LigDesObj reads later. When both flags are
    ''' True, the conference branch wins and the annual settings are not applied.
    ''' </summary>
    Public Sub SetaDados(ByVal astrTabelaNf As String, ByVal ablnConferencia As Boolean, ByVal ablnAnual As Boolean)

        'Rotina de tratamento de erro.

        Try
            istrTabNf = astrTabelaNf
            ' The conference flag is stored as iblnTotalizado, which keeps chkTrans disabled in
            ' LigDesObj.
            iblnTotalizado = ablnConferencia
            chkTrans.Enabled = Not ablnConferencia
            iblnAnual = ablnAnual

            If ablnConferencia Then
                Me.Text = "Relatório de Conferência"
                ' Inside this branch the IIf always gives Checked.
                chkTrans.CheckState = IIf(ablnConferencia, CheckState.Checked, CheckState.Unchecked)
                frmPrincipal.mnuRelatorio_ConferenciaFaturamento.Enabled = False
                chkPreviaFat.Visible = True
            ElseIf ablnAnual Then
                Me.Text = "Relatório Anual do Fechamento de Faturamento"
                ' Selecting the first and last month items makes the range cover every month
                ' listed in the combos.
                cmbMesIni.SelectedIndex = 0
                cmbMesFim.SelectedIndex = cmbMesFim.Items.Count - 1
                frmPrincipal.mnuRelatorio_Fechamento_TotalFaturamentoAnual.Enabled = False

                cmbMesIni.Enabled = False
                cmbMesFim.Enabled = False
                chkTrans.Enabled = False
            Else
                Me.Text = "Relatório de Fechamento de Faturamento"
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaDados", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region
End Class
