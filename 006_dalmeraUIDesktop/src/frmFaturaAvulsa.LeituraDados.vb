' Bills one consumer unit from the values typed on the form: it looks up group B records for the
' zona, livro and conta in the text boxes, and handles each returned record in turn. For each
' record it writes a transitional invoice header. An existing header for the same unit and
' month/year is rewritten under its own number. Otherwise a new number is taken from a
' configuration counter, moved past any number already used that month, inserted, and saved back
' to the counter. A fixed chain of calculation routines then runs, in order, using form-level
' fields and the item grid shared across this partial class. After that, the temporary invoice
' items are rebuilt for the tariff group. Any exception is rethrown to the caller.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmFaturaAvulsa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads every input from form controls and configuration, not from parameters. The results are
    ''' left in form-level fields (idblNumNf, idblNsuNr, the totals), in the grid GradeItensTarifab
    ''' and in the repositories, so callers see only those side effects.
    ''' </summary>
    Private Sub LeituraDados()
        Dim strCodClas, strSegundoCodClas, strTA, strCidade, strProdutor, strFase, strTensao, strDtVencto, _
        strDtLeitanterior, strDtLeitAtu, strDtapresenta, strDtFaturam, strDtProxLeit, strDtEmissao As String
        Dim strDtVencimento As String
        ' Declared Double despite the int prefix, so fractional meter readings typed on the form
        ' are kept until Fix truncates them for the grid.
        Dim intLeitAtual, intLeitAnterior As Double
        'Variaveis de retorno da leitura do banco de consumidores'
        Dim N_NF As String
        Dim strNumMed As String
        Dim X4 As String
        Dim X7 As Short
        Dim X8 As Integer
        Dim X9 As Integer
        Dim strUFEmpresa As String
        Dim istrZonaAtual, istrLivroAtual, istrContaAtual, strIdentAtual As String
        Dim istrIdentBanco, strCFOP, strInsc, strEndeCobrança As String
        ' istrConsumo is the consumption computed from the two readings times the meter constant;
        ' CONS is the consumption typed in txtConsumo. Later steps choose between them, so the two
        ' can differ.
        Dim istrConsumo, CONS As Double
        Dim intCodBanco As Integer
        Dim intCodCidade As Short
        Dim int_contador As Double
        Dim aux_percentual_da_retencao As Double
        Dim dblEExcedente, dblECV, dblResiduoE3 As Double

        'Variaveis de Impostos'
        Dim AliqICMS As New Double
        Dim auxi As New Double
        Dim Aux_Chave As New Double
        Dim strIsentoReativo As String
        Dim strIlum As String
        Dim aux As String ' auxilar da versao perfil
        Dim dblResiduo As Double
        Dim strCpfCnpj As String
        Dim pagto_gov As String
        Dim FLGMEDFAT As String
        Dim eLeiturasmensais As New ENTIDADE.entidadeLeitmensal
        Dim rLeiturasmensais As New BLL.Repositorio.repositorioLeitmensal

        Dim eCidade As New ENTIDADE.entidadeMunic
        Dim rCidade As New BLL.Repositorio.repositorioMunic

        ' Typed as Object, so Count and For Each on the query result are resolved by late binding
        ' at run time.
        Dim validaFatura As Object
        Dim eFiltroUCFaturamento As New ENTIDADE.entidadeUCFaturamento
        Dim eNfTransicao As New ENTIDADE.entidadeNfTransicao
        Dim rUCFaturamento As New BLL.Repositorio.repositorioUCFaturamento
        Dim rNfTransicao As New BLL.Repositorio.repositorioNfTransicao
        Dim eTempItemFatura As New ENTIDADE.entidadeTempItemFatura
        Dim rTempItemFatura As New BLL.Repositorio.repositorioTempItemFatura

        Dim eTempItemFaturaB As New ENTIDADE.entidadeTempItemFaturaB
        Dim rTempItemFaturaB As New BLL.Repositorio.repositorioTempItemFaturaB

        Try
            ' The company state is read once here and passed to the rate and ICMS routines. The SC
            ' checks further down read the same key again from configuration on every use.
            strUFEmpresa = GetConfig("empresa.uf")
            'limites de consumo para taxa de aviso'
            iintLimRes = GetConfig("limite.residencial")
            iintLimRur = GetConfig("limite.rural")
            ' Reads the configured retention percentage into the form field. For classes starting
            ' with "63" this field is overwritten below and ends at 1.2 after that block.
            percentual_retencao = GetConfig("percentual.retencao.consumo")
            'Carregar Aliquotas'
            idblAliqPIS = Aliquota_PIS(DTPFaturamento.Value)
            idblAliqCOF = Aliquota_COFINS(DTPFaturamento.Value)
            int_contador = 0

            'Processamento dos Dados'
            eFiltroUCFaturamento.ZONA = txtZona.Text
            eFiltroUCFaturamento.LIVRO = txtLivro.Text
            eFiltroUCFaturamento.CONTA = txtConta.Text
            eFiltroUCFaturamento.GRUPO = "B"
            validaFatura = rUCFaturamento.Select_11(eFiltroUCFaturamento)

            ' An empty result skips all processing and only shows the information box at the end;
            ' no header or counter is touched.
            If validaFatura.Count > 0 Then
                For Each eUCFaturamento As ENTIDADE.entidadeUCFaturamento In validaFatura

                    strCodClas = eUCFaturamento.CLAS
                    strTA = eUCFaturamento.TA
                    istrZonaAtual = eUCFaturamento.ZONA
                    istrLivroAtual = eUCFaturamento.LIVRO
                    istrContaAtual = eUCFaturamento.CONTA
                    strIdentAtual = eUCFaturamento.ROTA
                    X8 = eUCFaturamento.CONS_ID
                    X9 = eUCFaturamento.UNID_ID
                    ' Each date picker is turned into year-month-day text, the form in which the
                    ' header entity stores every date. The same values are reused for every record
                    ' in the loop.
                    strDtVencto = VB6.Format(DTPVencto.Value, "yyyy-MM-dd")
                    strDtLeitAtu = VB6.Format(DTPLeitAtu.Value, "yyyy-MM-dd")
                    strDtapresenta = VB6.Format(DTPApresenta.Value, "yyyy-MM-dd")
                    strDtFaturam = VB6.Format(DTPFaturamento.Value, "yyyy-MM-dd")
                    strDtLeitanterior = VB6.Format(DTPLeitAnt.Value, "yyyy-MM-dd")
                    strDtProxLeit = VB6.Format(DTPProxLeit.Value, "yyyy-MM-dd")
                    strDtVencimento = VB6.Format(strDtVencto, "yyyy-MM-dd")

                    ' CDbl on text that is not numeric raises an exception, which ends the whole
                    ' run through the rethrow at the end.
                    intLeitAnterior = CDbl(txtLeitAnt.Text)
                    intLeitAtual = CDbl(txtLeitAtu.Text)

                    ' The typed month/year becomes the MESANO key used for the header lookup, the
                    ' numbering collision check, the class update and the temporary items.
                    istrMesAnoFat = txtMesano.Text
                    'Inicio do While do Faturamento'
                    strCFOP = CalcularCFOP(strCodClas)

                    strFase = eUCFaturamento.FASE
                    strTensao = eUCFaturamento.TENSAO

                    'Analisar essa parte se os campos estão rrescendo pelo campo do Banco'
                    If Microsoft.VisualBasic.Left(strCodClas, 1) = "5" And Microsoft.VisualBasic.Left(strCodClas, 2) <> "55" Then
                        strInsc = IIf(IsDBNull(eUCFaturamento.INSC), "", Trim(eUCFaturamento.INSC))
                    Else
                        strInsc = ""
                    End If
                    strNumMed = eUCFaturamento.NUM
                    ' A null meter constant becomes 0, which makes the computed consumption 0
                    ' whatever the readings are.
                    auxi = IIf(IsDBNull(eUCFaturamento.CONST), 0, eUCFaturamento.CONST)
                    ' Computed consumption: readings 1250 and 1100 with constant 1 give (1250 -
                    ' 1100) * 1 = 150; with constant 2 the result is 300.
                    istrConsumo = (CDbl(intLeitAtual) - CDbl(intLeitAnterior)) * CDbl(auxi)
                    CONS = CDbl(txtConsumo.Text)
                    strCidade = eUCFaturamento.CIDADE
                    ' IIf evaluates both branches and returns Object; the "0" string for a null
                    ' bank is converted to the Integer 0 on assignment.
                    intCodBanco = IIf(IsDBNull(eUCFaturamento.BANCO), "0", eUCFaturamento.BANCO)
                    istrIdentBanco = RetNmBanco(intCodBanco)
                    strCpfCnpj = IIf(IsDBNull(eUCFaturamento.CPF_CNPJ), "", eUCFaturamento.CPF_CNPJ)
                    strIsentoICMS = IIf(IsDBNull(eUCFaturamento.ISENTO), "N", eUCFaturamento.ISENTO)
                    strIsentoReativo = IIf(IsDBNull(eUCFaturamento.ISENTOREATIVO), "N", eUCFaturamento.ISENTOREATIVO)
                    strIlum = IIf(IsDBNull(eUCFaturamento.ILUM), "N", eUCFaturamento.ILUM)
                    aux = IIf(IsDBNull(eUCFaturamento.AGRUPA), "", eUCFaturamento.AGRUPA)
                    strEndeCobrança = IIf(IsDBNull(eUCFaturamento.CODEND), "", eUCFaturamento.CODEND)
                    pagto_gov = IIf(IsDBNull(eUCFaturamento.PAGTO_GOVERNO), "", eUCFaturamento.PAGTO_GOVERNO)
                    ' Every header written by this routine is marked "S" in FLGMEDFAT.
                    FLGMEDFAT = "S"
                    'Cabeçalho da Nota Fiscal'
                    eNfTransicao.ZONA = istrZonaAtual
                    eNfTransicao.LIVRO = istrLivroAtual
                    eNfTransicao.CONTA = istrContaAtual
                    eNfTransicao.MESANO = istrMesAnoFat

                    eNfTransicao.CONS_ID = X8
                    eNfTransicao.UNID_ID = X9
                    ' Verifica is Object, so Count below is late-bound like validaFatura.
                    Dim Verifica As Object = rNfTransicao.Select_6(eNfTransicao)

                    If Verifica.Count > 0 Then

                        ' When a header already exists, its NUMNF is kept and the configuration
                        ' counters are not advanced, so rerunning the same month reuses the note
                        ' number.
                        For Each nfExistente As ENTIDADE.entidadeNfTransicao In Verifica
                            ' Only idblNumNf is needed from nfExistente, but NSU and ITENSSERV are
                            ' also captured. X4 is passed later to VerDelMultaJuro.
                            idblNumNf = nfExistente.NUMNF
                            idblNsuNr = IIf(IsDBNull(nfExistente.NSU), 0, nfExistente.NSU)
                            X4 = IIf(IsDBNull(nfExistente.ITENSSERV), "", nfExistente.ITENSSERV)
                            'Ira alterar o valor do nr_nsu ultimo para imprimir a Nota fiscal quando já existir'
                            If GetConfig("empresa.uf") = "SC" And idblNsuNr < 1 Then
                                idblNsuNr = GetConfig("ultimo.nr.nsu") + 1
                            End If
                            eNfTransicao.NUMNF = idblNumNf
                            eNfTransicao.CODCLAS = strCodClas
                            eNfTransicao.MESANO = istrMesAnoFat

                            eNfTransicao.DATAVENC = strDtVencimento
                            eNfTransicao.DATALEIT = strDtLeitAtu
                            eNfTransicao.DATAAPR = strDtapresenta
                            eNfTransicao.DATAEM = strDtFaturam
                            eNfTransicao.DATALEITANT = strDtLeitanterior
                            ' NSU values below 1 are stored as 0 rather than as the raw value.
                            eNfTransicao.NSU = IIf(idblNsuNr < 1, 0, idblNsuNr)

                            eNfTransicao.ZONA = istrZonaAtual
                            eNfTransicao.LIVRO = istrLivroAtual
                            eNfTransicao.CONTA = istrContaAtual
                            eNfTransicao.ROTA = strIdentAtual
                            eNfTransicao.CONS_ID = X8
                            eNfTransicao.UNID_ID = X9

                            eNfTransicao.DATAPROXLEIT = strDtProxLeit
                            ' CFOP text is stored with a decimal point instead of a comma, so a
                            ' value returned with a comma under a comma-decimal culture is saved
                            ' in point form.
                            eNfTransicao.CFOP = Replace(strCFOP, ",", ".")
                            eNfTransicao.TA = strTA
                            ' GRUPO is the third character of TA, so a TA of "XYB" gives "B". A TA
                            ' shorter than three characters gives an empty string.
                            eNfTransicao.GRUPO = Mid(strTA, 3, 1)
                            eNfTransicao.FASE = strFase
                            eNfTransicao.TENSAO = strTensao

                            ' The bank code is zero-padded to three digits: 7 becomes "007" and
                            ' 123 stays "123".
                            eNfTransicao.BANARREC = VB6.Format(intCodBanco, "000")
                            eNfTransicao.BANCO_FATUR = VB6.Format(intCodBanco, "000")
                            eNfTransicao.BANIDENT = istrIdentBanco
                            eNfTransicao.NUM_MED = strNumMed

                            eNfTransicao.AGRUPA = aux
                            eNfTransicao.CPF_CNPJ = strCpfCnpj
                            eNfTransicao.PAG_GOV = pagto_gov
                            eNfTransicao.FLGMEDFAT = FLGMEDFAT
                            ' CStr follows the current culture, so a constant of 1.5 may come out
                            ' as "1,5"; the Replace stores it as "1.5".
                            eNfTransicao.CONST_MED = Replace(CStr(auxi), ",", ".")
                            rNfTransicao.Update_2(eNfTransicao)

                        Next
                    Else
                        'Procura o valor da numeração única conforme o perfil'
                        If gstrEmpresa_Sigla.ToUpper() = "ALNETO" Then
                            If gstrEmpresa_UF.ToUpper() = "RJ" Then
                                ' Val reads the leading number of the stored text, so a stored
                                ' "1520" gives 1521 as the candidate number.
                                idblNumNf = Val(GetConfig("ultimo.nr.fiscal.rj")) + 1
                            ElseIf gstrEmpresa_UF.ToUpper() = "MG" Then
                                idblNumNf = Val(GetConfig("ultimo.nr.fiscal.mg")) + 1
                            End If
                        Else
                            'Carrega a Sequencia de numeração do Banco de Dados'
                            idblNumNf = Val(GetConfig("ultimo.nr.fiscal")) + 1
                        End If
                        ' In SC a new note also gets the next NSU from the configured counter.
                        If GetConfig("empresa.uf") = "SC" Then
                            idblNsuNr = GetConfig("ultimo.nr.nsu") + 1
                        End If

                        'Volta as informações do ultimo número armazenado'
                        Dim flag As Boolean = False
                        Dim valor As DataTable
                        ' Moves the candidate number forward until no note with that number exists
                        ' for the month/year. If 1521 and 1522 are already used, the loop ends at
                        ' 1523. It stops only when the count query returns zero.
                        Do While flag = False

                            eNfTransicao.NUMNF = idblNumNf
                            eNfTransicao.MESANO = istrMesAnoFat
                            ' The count runs with the number and month/year just set on the shared
                            ' entity. Any other fields still set from earlier steps travel with
                            ' it; SelectCount_1 decides which it uses.
                            valor = rNfTransicao.SelectCount_1(eNfTransicao)

                            ' The count is read as text from the first cell of the first row and
                            ' converted; an empty result table would raise an exception here.
                            If System.Convert.ToInt32(valor.Rows(0).ItemArray(0).ToString()) > 0 Then
                                idblNumNf += 1
                            Else
                                flag = True
                            End If
                            ' Pumps window messages between queries so the form stays responsive
                            ' while numbers are probed.
                            Application.DoEvents()
                        Loop
                        eNfTransicao.NUMNF = idblNumNf
                        eNfTransicao.CODCLAS = strCodClas
                        eNfTransicao.MESANO = istrMesAnoFat
                        eNfTransicao.DATAVENC = strDtVencimento
                        eNfTransicao.DATALEIT = strDtLeitAtu
                        eNfTransicao.DATAAPR = strDtapresenta
                        eNfTransicao.DATAEM = strDtFaturam
                        eNfTransicao.DATALEITANT = strDtLeitanterior
                        eNfTransicao.NSU = IIf(idblNsuNr < 1, 0, idblNsuNr)
                        eNfTransicao.ZONA = istrZonaAtual
                        eNfTransicao.LIVRO = istrLivroAtual
                        eNfTransicao.CONTA = istrContaAtual
                        eNfTransicao.ROTA = strIdentAtual
                        eNfTransicao.CONS_ID = X8
                        eNfTransicao.UNID_ID = X9
                        eNfTransicao.DATAPROXLEIT = strDtProxLeit
                        eNfTransicao.CFOP = Replace(strCFOP, ",", ".")
                        eNfTransicao.TA = strTA
                        eNfTransicao.GRUPO = Mid(strTA, 3, 1)
                        eNfTransicao.FASE = strFase
                        eNfTransicao.TENSAO = strTensao
                        eNfTransicao.BANARREC = VB6.Format(intCodBanco, "000")
                        eNfTransicao.BANCO_FATUR = VB6.Format(intCodBanco, "000")
                        eNfTransicao.BANIDENT = istrIdentBanco
                        eNfTransicao.NUM_MED = strNumMed
                        eNfTransicao.AGRUPA = aux
                        eNfTransicao.CPF_CNPJ = strCpfCnpj
                        eNfTransicao.PAG_GOV = pagto_gov
                        eNfTransicao.FLGMEDFAT = FLGMEDFAT
                        eNfTransicao.CONST_MED = Replace(CStr(auxi), ",", ".")
                        ' The insert happens before the counter is saved, so an exception between
                        ' the two leaves the note stored while the configuration still holds the
                        ' older number.
                        rNfTransicao.Insert(eNfTransicao)
                        'Atualiza o Nr da numeração no Banco de Dados'
                        Dim NFiscal As String
                        ' The saved counter is the number actually used after the collision loop,
                        ' not the number first read, so the next run starts past any gap it
                        ' skipped.
                        NFiscal = CStr(idblNumNf)
                        If gstrEmpresa_Sigla.ToUpper() = "ALNETO" Then
                            If gstrEmpresa_UF.ToUpper() = "RJ" Then
                                ' The key written matches the key read above for the same sigla
                                ' and state. For a state other than RJ or MG under that sigla,
                                ' nothing is saved.
                                SetConfig("ultimo.nr.fiscal.rj", "String", NFiscal, NFiscal)
                            ElseIf gstrEmpresa_UF.ToUpper() = "MG" Then
                                SetConfig("ultimo.nr.fiscal.mg", "String", NFiscal, NFiscal)
                            End If
                        Else
                            SetConfig("ultimo.nr.fiscal", "String", NFiscal, NFiscal)
                        End If

                        If GetConfig("empresa.uf") = "SC" Then
                            ' Str puts a leading space before a positive number (301 becomes "
                            ' 301"), so Trim is needed to store plain digits.
                            Call SetConfig("ultimo.nr.nsu", "String", Trim(Str(idblNsuNr)), Trim(Str(idblNsuNr)))
                        End If
                    End If
                    'Incrementando contador de fatura'
                    int_contador += 1
                    'Calculando Fatura'
                    Dim Mensagem02 As String = "[" & istrZonaAtual & "." & istrLivroAtual & "." & istrContaAtual & "]:  Calculando a Fatura: " & idblNumNf
                    SetAvisos(Mensagem02)

                    Mensagem02 = "Inicio da Fatura: " & idblNumNf & " as " & TimeOfDay
                    ' SetLixo receives a start/end timestamp pair around each step below, giving a
                    ' timing trace per note.
                    SetLixo(Mensagem02)
                    'Resetar os Totais'
                    idblTotalNota = 0
                    idblTotalLiquid = 0
                    idblTotalBICMS = 0
                    idblTotalBICMSST = 0
                    idblTotalBICMS1 = 0
                    idblTotalBPCOF = 0
                    idblTotalBPis = 0
                    idblTotalBCof = 0
                    idblTotalVlrBaseCip = 0
                    idblValorIcmsST = 0
                    idblTotalBICMSST = 0
                    ' Shrinking to one row and clearing leaves only row 0. Every item appended
                    ' below grows the grid by one and writes code, value and text into columns 0,
                    ' 1 and 2 of the new last row.
                    GradeItensTarifab.Rows = 1
                    GradeItensTarifab.Clear()

                    idblDeduzir = 0

                    'Verificar Baixa renda'
                    strSegundoCodClas = strCodClas
                    ' Only classes starting with "9" are checked for low income. The note is saved
                    ' with the class in strSegundoCodClas, and the calculations below that take
                    ' strSegundoCodClas use that class.
                    If Microsoft.VisualBasic.Left(strCodClas, 1) = "9" And isBaixaRenda(istrZonaAtual, istrLivroAtual, istrContaAtual, CONS, strSegundoCodClas, strCpfCnpj) Then
                        eNfTransicao.NUMNF = idblNumNf
                        eNfTransicao.CODCLAS = strSegundoCodClas
                        eNfTransicao.MESANO = istrMesAnoFat
                        ' Only number, class and month/year are set before Update_3; other fields
                        ' still on the entity come from the header written above.
                        rNfTransicao.Update_3(eNfTransicao)
                    End If
                    'Calcular Aliquota de ICMS'

                    Dim Mensagem05 As String = "Inicio da Aliquota_ICMS as " & TimeOfDay
                    SetLixo(Mensagem05)

                    ' The rate uses typed consumption when the computed consumption is above 50,
                    ' and computed consumption otherwise: computed 150 uses CONS, computed 40 uses
                    ' 40. The closing timestamp is logged only in the second case.
                    If istrConsumo > 50 Then
                        AliqICMS = Aliquota_ICMS(strUFEmpresa, CONS, strCodClas, DTPFaturamento.Value, strIsentoICMS, strFase)
                    Else
                        AliqICMS = Aliquota_ICMS(strUFEmpresa, istrConsumo, strCodClas, DTPFaturamento.Value, strIsentoICMS, strFase)
                        Mensagem05 = "Fim da Aliquota_ICMS as " & TimeOfDay
                        SetLixo(Mensagem05)
                    End If
                    ' Tax coefficients from the three rates. PIS 1.65, COFINS 7.6 and ICMS 25 give
                    ' 1 - (0.0165 + 0.076 + 0.25) = 0.6575 with ICMS, and 1 - 0.0925 = 0.9075
                    ' without it.
                    iCoefTribIcms = 1 - (((idblAliqPIS / 100) + (idblAliqCOF / 100) + (AliqICMS / 100)))
                    iCoefTribSIcms = 1 - (((idblAliqPIS / 100) + (idblAliqCOF / 100)))

                    'Esse SubRotina Calcular o Consumo Quebrado com Base do Consumo Real'
                    Dim Mensagem29 As String = "Inicio do CalculoConsumoQuebrado as " & TimeOfDay
                    SetLixo(Mensagem29)

                    ' Receives both consumptions, the ICMS rate and the class possibly changed by
                    ' the low-income check. The unit key is passed as zona, livro and conta joined
                    ' without separators, e.g. "01" & "002" & "0345" = "010020345".
                    CalcConsumoQuebrado(istrConsumo, CONS, DTPFaturamento.Value, AliqICMS, strSegundoCodClas, strUFEmpresa, Aux_Chave, strInsc, (istrZonaAtual & istrLivroAtual & istrContaAtual), strDtLeitanterior, strDtLeitAtu, strFase, strIsentoReativo)

                    Mensagem29 = "Fim do CalculoConsumoQuebrado as " & TimeOfDay
                    SetLixo(Mensagem29)

                    'Residuo'
                    eLeiturasmensais.ZONA = istrZonaAtual
                    eLeiturasmensais.LIVRO = istrLivroAtual
                    eLeiturasmensais.CONTA = istrContaAtual
                    Dim VerificaLeitura As Object = rLeiturasmensais.Select_3(eLeiturasmensais)
                    If VerificaLeitura.Count > 0 Then
                        For Each leitura As ENTIDADE.entidadeLeitmensal In VerificaLeitura
                            ' When several reading records are returned, the residue from the last
                            ' one wins. A null residue counts as 0 and adds no grid row.
                            dblResiduo = IIf(IsDBNull(leitura.RESIDUO), 0, leitura.RESIDUO)
                        Next
                        'Neste caso da erro de PK'

                        If dblResiduo > 0 Then
                            GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                            ' Residue goes into the grid as its own item code with the amount in
                            ' column 1 and no description.
                            GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "0302020998")
                            GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, dblResiduo)
                            GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "")
                        End If

                    End If


                    'Neste perfil a sobretaxa é cobrada no Consumo da Economia'
                    If GetConfig("empresa.sigla") = "BELVARIA" Then
                        Dim Mensagem06 As String = "Inicio do CobrarSobretaxa as " & TimeOfDay
                        SetLixo(Mensagem06)
                        CobrarSobreTaxa(istrZonaAtual, istrLivroAtual, istrContaAtual, AliqICMS)

                        Mensagem06 = "Fim do CobrarSobretaxa as " & TimeOfDay
                        SetLixo(Mensagem06)
                    End If

                    'Calcular ICMS'
                    Dim Mensagem07 As String = "Inicio do CalcICMS as " & TimeOfDay
                    SetLixo(Mensagem07)

                    ' ICMS is calculated after consumption, residue and surcharge, using the same
                    ' rate and class already chosen for this record.
                    Call CalcICMS(strUFEmpresa, CONS, AliqICMS, strInsc, strSegundoCodClas, istrConsumo, strFase)

                    Mensagem07 = "Fim do CalcICMS as " & TimeOfDay
                    SetLixo(Mensagem07)

                    'Calcular Pis e Cofins'
                    Dim Mensagem08 As String = "Inicio da CalcPisCon as " & TimeOfDay
                    SetLixo(Mensagem08)

                    ' PIS/COFINS runs after ICMS and takes only the state and the class, so it
                    ' relies on form-level state set by the earlier steps.
                    CalcPisCon(strUFEmpresa, strSegundoCodClas)

                    Mensagem08 = "Fim da CalcPisCon as " & TimeOfDay
                    SetLixo(Mensagem08)

                    'Verifica taxa de Multa/Juros'
                    'Cobrar taxasb Aqui vai cobrar - Taxas Att - Debito Automatico -'

                    Dim Mensagem09 As String = "Inicio do CobrarTaxasb as " & TimeOfDay
                    SetLixo(Mensagem09)

                    ' Fees for the unit are charged after the taxes and before public lighting.
                    CobrarTaxasb(istrZonaAtual, istrLivroAtual, istrContaAtual)

                    Mensagem09 = "Fim do CobrarTaxasb as " & TimeOfDay
                    SetLixo(Mensagem09)

                    'Calcula Iluminação Pública'
                    'Verificar Classe de Faturamento não existe Iluminação para'
                    eCidade.NOME = strCidade
                    VerificaLeitura = rCidade.Select_3(eCidade)
                    If VerificaLeitura.Count > 0 Then
                        ' Lighting is evaluated once per municipality record returned, so
                        ' duplicate city names would charge it more than once.
                        For Each cidade As ENTIDADE.entidadeMunic In VerificaLeitura

                            Dim Mensagem10 As String = "Inicio do CalcIlumPub as " & TimeOfDay
                            SetLixo(Mensagem10)

                            ' Classes 9104, 9105 and 9106, units flagged ILUM = "S" and the
                            ' BELVARIA profile skip the general lighting charge. BELVARIA always
                            ' falls into the Else branch because of the last condition.
                            If strCodClas <> "9104" And _
                                strCodClas <> "9105" And _
                                strCodClas <> "9106" And _
                                strIlum <> "S" And istrSigla <> "BELVARIA" Then

                                ' ZALTARIA has its own lighting routine. SELRITRA charges lighting
                                ' on measured consumption. Every other profile charges it on typed
                                ' consumption.
                                If istrSigla = "ZALTARIA" Then
                                    ' Every branch passes the municipality code, and all but the
                                    ' profile-specific routine use CalcIlumPub with empty unit
                                    ' fields and 0. The branches differ only in the routine called
                                    ' and in which consumption they pass.
                                    intCodCidade = cidade.CODNUM
                                    Call Calc_ILUM_Zaltaria(intCodCidade, strCodClas, CONS)
                                ElseIf istrSigla = "PRITAVEX" Then
                                    intCodCidade = cidade.CODNUM
                                    Call CalcIlumPub(intCodCidade, strCodClas, CONS, "", "", "", 0, "")
                                ElseIf istrSigla = "SELRITRA" Then
                                    intCodCidade = cidade.CODNUM
                                    Call CalcIlumPub(intCodCidade, strCodClas, istrConsumo, "", "", "", 0, "")
                                Else
                                    intCodCidade = cidade.CODNUM
                                    Call CalcIlumPub(intCodCidade, strCodClas, CONS, "", "", "", 0, "")
                                End If
                            Else

                                'Lógica de iluminação deste perfil'
                                If istrSigla = "BELVARIA" Then
                                    'Tratamento do Órgão com iluminação dentro da Classe de Aviso
                                    If (cidade.CODNUM = 3 Or (cidade.CODNUM <> 3 And strCodClas <> "9107")) _
                                        And Microsoft.VisualBasic.Left(strCodClas, 1) <> "5" _
                                        And Mid(strCodClas, 1, 2) <> "61" _
                                        And Mid(strCodClas, 1, 2) <> "64" And _
                                        strIlum <> "S" Then

                                        intCodCidade = cidade.CODNUM
                                        ' This call, unlike the others, passes the unit's zona,
                                        ' livro, conta and billing address.
                                        Call CalcIlumPub(intCodCidade, strCodClas, istrConsumo, istrZonaAtual, istrLivroAtual, istrContaAtual, 0, strEndeCobrança)
                                    End If
                                End If
                            End If
                            Dim Mensagem11 As String = "Fim do CalcIlumPub as " & TimeOfDay
                            SetLixo(Mensagem11)
                        Next
                    End If

                    ' The retention total is cleared for every record, so it reflects only the
                    ' current note.
                    valor_retencao = 0

                    ' Classes starting with "63" get four retention items on the ICMS base, each
                    ' rounded to two places. A base of 1000 gives 6.50, 30.00, 10.00 and 12.00, so
                    ' valor_retencao ends at 58.50.
                    If Microsoft.VisualBasic.Left(strCodClas, 2) = "63" Then

                        percentual_retencao = 0.65
                        aux_percentual_da_retencao = Arredondar(idblBaseIcms * (percentual_retencao / 100), 2)
                        GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "9090000001")
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, aux_percentual_da_retencao)
                        ' The description shows the percentage typed in the code. Concatenating
                        ' 0.65 uses the current culture, so the text may read "( 0,65%)".
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "( " & 0.65 & "%)")
                        valor_retencao = valor_retencao + aux_percentual_da_retencao

                        percentual_retencao = 3
                        aux_percentual_da_retencao = Arredondar(idblBaseIcms * (percentual_retencao / 100), 2)
                        GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "9090000002")
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, aux_percentual_da_retencao)
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "( " & 3 & "%)")
                        valor_retencao = valor_retencao + aux_percentual_da_retencao


                        percentual_retencao = 1
                        aux_percentual_da_retencao = Arredondar(idblBaseIcms * (percentual_retencao / 100), 2)
                        GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "9090000003")
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, aux_percentual_da_retencao)
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "( " & 1 & "%)")
                        valor_retencao = valor_retencao + aux_percentual_da_retencao

                        percentual_retencao = 1.2
                        aux_percentual_da_retencao = Arredondar(idblBaseIcms * (percentual_retencao / 100), 2)
                        GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "9090000004")
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, aux_percentual_da_retencao)
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "( " & 1.2 & "%)")
                        valor_retencao = valor_retencao + aux_percentual_da_retencao

                    End If


                    'verifica se existe multa e juros'
                    VerDelMultaJuro(X4, istrZonaAtual, istrLivroAtual, istrContaAtual)

                    'Tratamento da Taxa de Religacao e Verificacao'
                    If Not Microsoft.VisualBasic.Left(strCodClas, 1) = "6" Then
                        ' One profile checks overdue invoices with its own routine; all others
                        ' check open invoices. Both receive the unit plus the UNID_ID and CONS_ID
                        ' values.
                        If gstrEmpresa_Sigla = "BELVARIA" Then
                            Dim Mensagem04 As String = "Inicio do  verificarFaturasVencidas as " & TimeOfDay
                            SetLixo(Mensagem04)
                            verificarFaturasVencidas(istrZonaAtual, istrLivroAtual, istrContaAtual, X9, X8)
                            Mensagem04 = "Fim do  verificarFaturasVencidas as " & TimeOfDay
                            SetLixo(Mensagem04)
                        Else
                            Dim Mensagem03 As String = "Inicio do Verificarfaturaemabertas as " & TimeOfDay
                            SetLixo(Mensagem03)
                            verificarFaturaEmAbertas(istrZonaAtual, istrLivroAtual, istrContaAtual, X9, X8)
                            Mensagem03 = "Fim do Verificarfaturaemabertas as " & TimeOfDay
                            SetLixo(Mensagem03)
                        End If
                        Dim Mensagem20 As String = "Inicio do CobrarMultaCtaVencida as " & TimeOfDay
                        SetLixo(Mensagem20)
                        ' The late-payment charge runs after whichever invoice check applied
                        ' above.
                        CobrarMultaCtaVencida(istrZonaAtual, istrLivroAtual, istrContaAtual, X9, X8)
                        Mensagem20 = "Fim do CobrarMultaCtaVencida as " & TimeOfDay
                        SetLixo(Mensagem20)
                    End If

                    'Preenche as informações da Nota Fiscal'
                    GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "0302990039")
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, Fix(intLeitAtual))
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "")

                    GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "0302990040")
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, Fix(intLeitAnterior))
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "")

                    If Len(Trim(N_NF)) > 0 And Len(Trim(N_NF)) <> 0 Then
                        GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, PegaOcorrencia(N_NF, 0))
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, N_NF)
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, PegaOcorrencia(N_NF, 1))
                    End If

                    'Fator de Potencia'
                    GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "0302030099")
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, strFP)
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "")


                    If dblResiduoE3 > 0 Then

                        GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "0302010046")
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, dblECV)
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "")

                        GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "0302010045")
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, dblEExcedente)
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "")

                        GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "0302010047")
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, dblResiduoE3)
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "")
                    End If


                    'verifica se o faturamento da unidade consumidora tem convênios'
                    Dim Mensagem21 As String = "Inicio do CobrarConvenios as " & TimeOfDay
                    SetLixo(Mensagem21)

                    ' Agreements are charged after all tariff, tax, fee and penalty items are in
                    ' the grid, and before the note items are assembled.
                    CobrarConvenios(istrZonaAtual, istrLivroAtual, istrContaAtual)

                    Mensagem21 = "Fim do CobrarConvenios as " & TimeOfDay
                    SetLixo(Mensagem21)


                    Mensagem21 = "Inicio do MontarItensNF as " & TimeOfDay
                    SetLixo(Mensagem21)

                    ' Assembling the note items comes after every grid row above has been written,
                    ' so any item added later in this loop would not reach that assembly.
                    MontarItensNF(X9, istrZonaAtual, istrLivroAtual, istrContaAtual, strDtVencimento)
                    Mensagem21 = "Fim do MontarItensNF as " & TimeOfDay
                    SetLixo(Mensagem21)


                    'Gerar os Temp Itens da Fatura'
                    ComponentesFatura(X9, X8)

                    'Gera os itens temporarios da Nota Fiscal conforme o grupo'
                    If Mid(strTA, 3, 1) = "A" Then
                        eTempItemFatura.NUMNF = idblNumNf
                        eTempItemFatura.MESANO = istrMesAnoFat
                        ' Rows for this number and month/year are deleted before Execute runs for
                        ' the same keys, so a rerun of the same note does not leave earlier
                        ' temporary rows behind.
                        rTempItemFatura.Delete(eTempItemFatura)

                        Mensagem21 = "Gerado os Temp Itens as " & TimeOfDay
                        SetLixo(Mensagem21)

                        eTempItemFatura.NUMNF = idblNumNf
                        eTempItemFatura.MESANO = istrMesAnoFat
                        rTempItemFatura.Execute(eTempItemFatura)
                    ElseIf Mid(strTA, 3, 1) = "B" Then
                        eTempItemFaturaB.NUMNF = idblNumNf
                        eTempItemFaturaB.MESANO = istrMesAnoFat
                        rTempItemFaturaB.Delete(eTempItemFaturaB)

                        Mensagem21 = "Gerado os Temp Itens as " & TimeOfDay
                        SetLixo(Mensagem21)

                        eTempItemFaturaB.NUMNF = idblNumNf
                        eTempItemFaturaB.MESANO = istrMesAnoFat
                        rTempItemFaturaB.Execute(eTempItemFaturaB)
                    End If
                    ' Lets the form repaint the progress messages between units during a long run.
                    Application.DoEvents()
                Next

                Dim Mensagem30 As String = "Notas Fiscais Transitorias gravadas com sucesso "
                SetAvisos(Mensagem30)
                ' Reports the last number held in idblNumNf, which belongs to the last record
                ' processed in the loop.
                Mensagem30 = "Último número da Nota Fiscal " & idblNumNf
                SetAvisos(Mensagem30)
                Mensagem30 = "***************Processamento Encerrado********************"
                SetAvisos(Mensagem30)
            Else
                ' Shown when the zona/livro/conta filter finds no group B record.
                MessageBox.Show("Não existe esse consumidor! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace,
            ' leaving any partially written notes and counters as they are.
            Throw
        End Try
    End Sub

End Class
