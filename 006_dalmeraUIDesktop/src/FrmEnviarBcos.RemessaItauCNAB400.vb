' Builds a fixed-width bank remittance file for bank code 341: one header record, one detail
' record per selected invoice, and a trailer record that carries the record count. Each record
' adds up to 400 characters when the configured account and the payer data have the expected
' widths. GerarArquivoRemessaBoletoITAUCNAB400 reads the form's directory, route, zona, livro,
' conta, month, due-day, group and mobile controls into a single SQL query. It then writes each
' returned row through the FileOpen/PrintLine channel. It relies on shared class or module state
' (strsql, strTabela, iintBanID, sFiltraBancos, lngSequencial and the company fields filled by
' sDadosEmpresa), and it writes the bank sequence back only after the file has been closed.
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Class FrmEnviarBcos
    Inherits System.Windows.Forms.Form

#Region "GERAR BOLETO"

    ''' <summary>
    ''' Runs in a fixed order: validate the directory, open the file, write the header, query the
    ''' invoices, write the details and the trailer, close the file, then save the sequence. The
    ''' header is written before the invoice query runs, so an empty selection still leaves a .rem
    ''' file that holds only the header.
    ''' </summary>
    Private Sub GerarArquivoRemessaBoletoITAUCNAB400()
        Dim qtd As Integer
        Dim i As Integer
        Dim sRota As String
        ' Starts at 0 so the Catch block can tell whether a file channel was ever opened, because
        ' FreeFile hands out numbers from 1 upward.
        Dim intArq As Short = 0
        Dim sLinha As String = ""
        Dim sNomeArquivo As String = String.Empty
        Dim tabela_banco As DataTable
        Dim entidade_banco As New entidadeAtualizaBancoDados
        Dim repositorio_banco As New repositorioAtualizaBancoDados

        Dim lsRegistroTipo As String = String.Empty
        Dim lsOperacao As String = String.Empty
        Dim lsCodigoServico As String = String.Empty
        Dim lsLiteralServico As String = String.Empty
        Dim lsAgenciaBeneficiario As String = String.Empty
        Dim lsContaCorrenteBeneficiario As String = String.Empty
        Dim lsControleEmpresa As String = String.Empty
        Dim lsNomeBeneficiario As String = String.Empty
        Dim lsCodigoBanco As String = String.Empty
        Dim lsNomeBanco As String = String.Empty
        Dim lsDataEmissaoArquivo As String = String.Empty
        Dim lsBranco1 As String = String.Empty
        Dim lsSequenciaRecibo As String = String.Empty
        Dim lsNumeroSequencial As String = String.Empty
        Dim lsTipoPedido As String = String.Empty
        Dim lsNumeroInscricao As String = String.Empty
        Dim lsMoeda As String = String.Empty
        Dim lsNumeroRemessa As String = String.Empty
        Dim lsSequenciaBoleto As String = String.Empty
        Dim lsLocalFatura As String = String.Empty
        Dim lsUsoEmpresa As String = String.Empty
        Dim lsCarteira As String = String.Empty
        Dim lsCampoLivre As String = String.Empty
        Dim lsDataEmissao As String = String.Empty
        Dim lsContrato As String = String.Empty
        Dim lsAgencia As String = String.Empty
        Dim lsDocumento As String = String.Empty
        Dim lsDOC As String = String.Empty
        Dim lsServico As String = String.Empty
        Dim lsEspecie As String = String.Empty
        Dim lsSacadoTipoInscricao As String = String.Empty
        Dim lsSacadoNome As String = String.Empty
        Dim lsSacadoEnd As String = String.Empty
        Dim lsSacadoBairro As String = String.Empty
        Dim lsSacadoCEP As String = String.Empty
        Dim lsSacadoNumero As String = String.Empty
        Dim lsSacadoCidade As String = String.Empty
        Dim lsSacadoUF As String = String.Empty
        Dim lsBranco3 As String = String.Empty
        Dim lsMensagem As String = String.Empty
        Dim lsNumSequencial As String = String.Empty
        Dim lsTipoRegistro As String = String.Empty
        Dim lsBarra As String = String.Empty
        Dim lsQtd As String = String.Empty
        Dim lsConta As String = String.Empty
        ' Record counter for the file. The header counts as record 1, so detail records take
        ' numbers from 2 upward and the trailer's count is derived from this value.
        Dim counter As Long = 0
        Dim ls_Nosso_Numero As String = String.Empty
        Dim ln_tam As Integer
        Dim lsVencimento As String = String.Empty
        Dim lsBairroCedente As String = String.Empty
        Dim lsZona As String = String.Empty
        Dim lsLivro As String = String.Empty
        Dim lsNumnf As String = String.Empty
        Dim lsCodBarra As String = String.Empty
        Dim lsNossoNumero As String = String.Empty
        Dim lsNumDocCliente As String = String.Empty
        Dim lsJurosDia As String = String.Empty
        Dim lsTipoPercJuros As String = String.Empty
        Dim lsCodigoMulta As String = String.Empty
        Dim lsCodigoCarteira As String = String.Empty
        Dim lsDataMulta As String = String.Empty
        Dim lsValor As String = String.Empty
        Dim lsEspecieDoc As String = String.Empty
        Dim lsAceite As String = String.Empty
        Dim lsTipoPag1 As String = String.Empty
        Dim lsTipoPag2 As String = String.Empty
        Dim lsDescontoPrimeiroDia As String = String.Empty
        Dim lsDataDesconto As String = String.Empty
        Dim lsAbatimento As String = String.Empty
        Dim lsJurosPorDiaDeAtraso As String = String.Empty
        Dim lsMultaPercentual As String = String.Empty
        Dim lsDataLimiteDesconto As String = String.Empty
        Dim lsInstrucao1 As String = String.Empty
        Dim lsNumeroDiasProtesto As String = String.Empty
        Dim lsCodigoInstrucao As String
        Dim lsFiller As String

        Try

            lsMensagem = ""

            ' This check runs before the file is opened and before the cursor changes, so leaving
            ' here needs no cleanup.
            If Len(Trim(txtDir.Text)) = 0 Then
                MsgBox("Diretório de destino não foi informado!", MsgBoxStyle.Information, "Mensagem do Sistema")
                txtDir.Focus()
                Exit Sub
            End If

            '1 - arquivo de entrada para remessa
            sNomeArquivo = Trim(txtDir.Text) & ".rem"

            ' txtDir holds the full target path without an extension, and ".rem" is appended to
            ' it. OpenMode.Output replaces any existing file with that name.
            Me.Cursor = Cursors.WaitCursor
            intArq = FreeFile()
            FileOpen(intArq, sNomeArquivo, OpenMode.Output, OpenAccess.Default, OpenShare.Default)

            'buscar informacoes sobre empresa
            Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, scpfCNPF, "")

            ' Reads the stored boleto sequence for bank iintBanID. A null column counts as 1, and
            ' if several rows come back the last one wins. When no row is found, lngSequencial
            ' keeps the value it already held. In every case it is then incremented once (for
            ' example, stored 41 becomes 42), and that incremented value is what the final UPDATE
            ' saves.
            strsql = "SELECT SEQUENCIALBOLETO From bancos Where ban_id =  " & iintBanID
            entidade_banco.QUERY_NAME = strsql
            tabela_banco = repositorio_banco.Consultar(entidade_banco)
            If tabela_banco.Rows.Count > 0 Then
                lngSequencial = 0
                For Each row As DataRow In tabela_banco.Rows
                    lsSequenciaRecibo = IIf(IsDBNull(row.Item("SEQUENCIALBOLETO")), "1", row.Item("SEQUENCIALBOLETO"))
                    lngSequencial = IIf(IsDBNull(row.Item("SEQUENCIALBOLETO")), "1", row.Item("SEQUENCIALBOLETO"))
                Next
            Else
                lsSequenciaRecibo = "1"
            End If

            ' Only lngSequencial, not this string, is incremented and later saved.
            If lsSequenciaRecibo = String.Empty Or lsSequenciaRecibo = "0" Then
                lsSequenciaRecibo = "1"
            End If
            lngSequencial = lngSequencial + 1

            Dim digito_conta_corrente As String
            Dim numero_conta_corrente As String

            ' Splits the configured account into number and check digit after removing the dash.
            ' For example, "12345-6" becomes "123456", giving the digit "6" and the number
            ' "12345". The header and detail widths assume the number left over has exactly 5
            ' characters.
            numero_conta_corrente = GetConfig("numero.conta.corrente.itau", Nothing, Nothing, "")

            numero_conta_corrente = Replace(numero_conta_corrente, "-", "")

            digito_conta_corrente = Strings.Right(numero_conta_corrente, 1)
            numero_conta_corrente = Mid(numero_conta_corrente, 1, Len(numero_conta_corrente) - 1)


            lsRegistroTipo = "0"
            lsOperacao = "1"
            lsLiteralServico = "REMESSA"
            lsCodigoServico = "01"
            lsServico = "COBRANCA"
            ' Mid keeps at most the first 4 characters of the configured agency and does no
            ' padding. A shorter config value therefore shortens every record.
            lsAgenciaBeneficiario = Mid(GetConfig("agencia.codbeneficiario.banco.faturas.boleto.itau", Nothing, Nothing, ""), 1, 4)

            lsContaCorrenteBeneficiario = Replace(GetConfig("numero.cliente.banco.itau", Nothing, Nothing, ""), "-", "")

            lsControleEmpresa = Space(8)

            lsNomeBeneficiario = sNomeEmpresa
            lsCodigoBanco = "341"
            lsNomeBanco = "BANCO ITAU SA"
            ' Day, month and two-digit year of the machine's current date, six digits with no
            ' separators.
            lsDataEmissaoArquivo = VB6.Format(Today, "ddMMyy")
            lsBranco1 = "007"
            lsControleEmpresa = ""
            lsNumeroSequencial = lngSequencial
            ' The header always ends with 000001 as its own record number, which is why detail
            ' numbering continues from 2.
            lsNumeroRemessa = "000001"

            ' Field widths here are 1+1+7+2+15+4+2+5+1+8+30+3+15+6, which makes 100 characters.
            ' The 294 blanks and the 6-digit record number then bring the header to 400.
            sLinha = String.Empty
            sLinha = lsRegistroTipo                             'tipo de registro 1 posicao
            sLinha = sLinha & lsOperacao                      'tipo de transacao 1 posicao
            sLinha = sLinha & lsLiteralServico                          'literal do servico de remessa 7 caracteres
            sLinha = sLinha & lsCodigoServico                         'codigo do servico ALINHADO A ESQUERDA 2 posicoes
            sLinha = sLinha & moduleGlobal.PreparaCampo(lsServico, 1, 15, " ")        'literal do servico 15 posicoes
            sLinha = sLinha & lsAgenciaBeneficiario                    'agencia beneficiario 4 posicoes
            sLinha = sLinha & "00"                            '2 posicoes com zeros
            sLinha = sLinha & numero_conta_corrente                      'numero da conta corrente 5 posicoes
            sLinha = sLinha & digito_conta_corrente                  'digito da conta corrente 1 posicao
            sLinha = sLinha & Space(8)          'branco - 8 posicoes
            ' Accents are removed after the company name has been fitted to 30 characters.
            sLinha = sLinha & RetiraAcentuacao(PreparaCampo(lsNomeBeneficiario, 1, 30, " "))   'Nome da empresa 30 posicoes
            sLinha = sLinha & lsCodigoBanco                        'codigo do banco 3 posicoes
            sLinha = sLinha & moduleGlobal.PreparaCampo(lsNomeBanco, 1, 15, " ")        'nome do banco 15 posicoes
            sLinha = sLinha & lsDataEmissaoArquivo  'data da emissao 6 posicoes
            sLinha = sLinha & Space(294)
            sLinha = sLinha & lsNumeroRemessa
            PrintLine(intArq, sLinha)


            '============================================================================================================================

            'Coletar informacoes sobre as faturas
            sRota = String.Empty
            ' Builds an IN list from the checked route items, compared against the first four
            ' characters of f.rota. Checking "0101" and "0102" gives "AND mid(f.rota,1,4) IN (
            ' '0101','0102',". The code then trims the last comma and closes the bracket.
            sRota = "AND mid(f.rota,1,4) IN ( "
            For i = 0 To lvRota.Items.Count - 1
                If lvRota.Items(i).Checked = True Then
                    ' Backslashes are doubled and single quotes are doubled before the text goes
                    ' into the literal. The same escaping is used for every typed filter below.
                    sRota = sRota & "'" & Replace(Replace(lvRota.Items(i).Text, "\", "\\"), "'", "''") & "'" & ","
                    qtd = qtd + 1
                End If
            Next
            ' When nothing is checked, sRota becomes a single space, so the query gets no route
            ' condition at all instead of an empty IN list.
            If qtd > 0 Then
                sRota = Strings.Left(sRota, Len(sRota) - 1) & ") "
            Else
                sRota = " "
            End If

            ' Emptiness is tested on the trimmed text, but the untrimmed text is what gets
            ' compared. Stray spaces in these boxes therefore become part of the value searched
            ' for.
            If Len(Trim(txtZona.Text)) > 0 Then
                sRota = sRota & "AND f.zona = '" & Replace(Replace(txtZona.Text, "\", "\\"), "'", "''") & "' "
            End If
            If Len(Trim(txtLivro.Text)) > 0 Then
                sRota = sRota & "AND f.livro = '" & Replace(Replace(txtLivro.Text, "\", "\\"), "'", "''") & "' "
            End If
            If Len(Trim(txtConta.Text)) > 0 Then
                sRota = sRota & "AND f.conta = '" & Replace(Replace(txtConta.Text, "\", "\\"), "'", "''") & "' "
            End If

            ' Returns one row per invoice, joined to its unit (ub) and consumer (c). Because of
            ' the CROSS JOIN, each invoice row is repeated once for every row in empresa.
            strsql = "SELECT "

            ' This length counts the stored value with the same punctuation removed as for the
            ' payer type further down, and feeds the first detail field.
            strsql = strsql & "Case When LENGTH(REPLACE(REPLACE(REPLACE(REPLACE(c.cpf_cnpj, '.', ''), '/', ''), '-', ''), '\\', '')) < 14 Then '01' Else '02' End As strTipoInscricao, "
            ' cpf_cnpj is selected under two aliases. One feeds the first inscription field of the
            ' detail and the other feeds the payer block, and both are cleaned the same way in the
            ' loop.
            strsql = strsql & "c.cpf_cnpj As strNumeroInscricao, "
            strsql = strsql & "ub.zona As strZona, "
            strsql = strsql & "ub.livro As strLivro,"
            strsql = strsql & "ub.conta As strConta, "
            strsql = strsql & "ub.agenc As Agencia, "
            strsql = strsql & "ub.cc As ContaCorrente, "
            strsql = strsql & "f.datavenc As strDataVc, "
            strsql = strsql & "f.datavenc As strDataJuros, "
            strsql = strsql & "f.datavenc As strVencimento, "
            strsql = strsql & "f.valorliq As strValorTituloLiquido, "
            strsql = strsql & "f.valortot As strValorTitulo, "
            strsql = strsql & "f.dataem As strDataEmissaoTitulo, "
            strsql = strsql & "f.datavenc As strDataDesconto, "
            strsql = strsql & "f.numnf As strNumnf, "
            strsql = strsql & "c.cpf_cnpj As strNumeroInscricaoDetalheRemessa, "
            strsql = strsql & "c.nome as strNome, "
            strsql = strsql & " ub.end as strEndereco, "
            strsql = strsql & " ub.bairro as strBairro, "
            strsql = strsql & " ub.cidade as strCidade, "
            strsql = strsql & " ub.cep as strCEP, "
            strsql = strsql & " ub.uf as strUF, "
            strsql = strsql & " e.endereco as strEnderecoEmpresa, "
            strsql = strsql & " e.bairro as strBairroEmpresa, "
            strsql = strsql & " e.municipio as strCidadeEmpresa, "
            strsql = strsql & " e.cep as strCEPEmpresa, "
            strsql = strsql & " e.uf as strUFEmpresa, "
            strsql = strsql & "f.codbarra as codbarra, f.codbarra_imagem as codbarra_imagem "
            ' strTabela must introduce the alias f itself, because the join condition and every
            ' later filter refer to f.
            strsql = strsql & "FROM uc_faturamento ub INNER JOIN " & strTabela & " On(f.unid_id = ub.id) "
            strsql = strsql & "INNER JOIN consum c On(c.consreg = f.cons_id) "
            ' The LeitMensal join and the l.ocorrenc filter further down use the same two
            ' conditions. If one is changed without the other, the query refers to an alias l that
            ' was never joined.
            If optB.Checked = True Then
                If InStr(strTabela, "nftransicao") > 0 Then
                    strsql = strsql & " LEFT JOIN LeitMensal L on(l.zona = f.zona AND l.Livro = f.Livro AND l.conta = f.conta AND l.cons_id = f.cons_id AND l.unid_id = f.unid_id) "
                End If
            End If
            strsql = strsql & "CROSS JOIN empresa e "

            ' Both branches select the same month, require an empty flgst and a positive net
            ' value. Only the second branch also limits the rows to the current bank; for example,
            ' iintBanID 7 is written as banarrec = 007.
            If sFiltraBancos = "N" Then
                strsql = strsql & "Where 1=1 "
                strsql = strsql & "And f.mesano = '" & Replace(Replace(txtMesAno.Text, "\", "\\"), "'", "''") & "' "
                strsql = strsql & "And f.flgst = '' "
                strsql = strsql & "AND f.valorliq > 0 "
                'OBS: sera gerado remessa apenas para arquivos sem restricao
            Else
                strsql = strsql & "Where 1=1 "
                strsql = strsql & "And f.mesano = '" & Replace(Replace(txtMesAno.Text, "\", "\\"), "'", "''") & "' "
                ' In the "N" mode the rows are not tied to a bank, and the stored sequence is also
                ' left untouched at the end.
                strsql = strsql & "And f.banarrec = " & VB6.Format(iintBanID, "000") & " "
                strsql = strsql & "And f.flgst = '' "
                strsql = strsql & "AND f.valorliq > 0 "
                'OBS: sera gerado remessa apenas para arquivos sem restricao
            End If

            If optB.Checked = True Then
                If InStr(strTabela, "nftransicao") > 0 Then
                    strsql = strsql & " AND (l.ocorrenc <> 97 OR f.flgmedfat = 'S')"
                End If
            End If

            ' The chosen due day is formatted to two digits, so "5" is compared as "05". The value
            ' is placed in double quotes, which the database here accepts as a string literal.
            If Not VB6.GetItemString(cmbDiaVenc, cmbDiaVenc.SelectedIndex) = "" Then
                strsql = strsql & "And DAY(f.datavenc) = """ & VB6.Format(VB6.GetItemString(cmbDiaVenc, cmbDiaVenc.SelectedIndex), "00") & """ "
            End If

            ' If neither group option is selected, no group condition is added and both groups are
            ' returned.
            If optA.Checked = True Then
                strsql = strsql & "And f.grupo = 'A' "
            ElseIf optB.Checked Then
                strsql = strsql & "And f.grupo = 'B' "
            End If

            ' Only rows where mobile and mobile_retorno are both true, or both false, can be
            ' selected. Rows where the two flags differ match neither setting.
            If chkMobile.Checked Then
                strsql = strsql & " AND `mobile` = true AND `mobile_retorno` = true "
            Else
                strsql = strsql & " AND `mobile` = false AND `mobile_retorno` = false "
            End If

            ' Rows with an empty document, or an agency or account that is empty or '0', are
            ' dropped here. This lets the loop assume a non-empty cpf_cnpj.
            strsql = strsql & "And Ifnull(c.cpf_cnpj,'') <> '' "
            strsql = strsql & "And ub.agenc Is Not NULL And ub.agenc Not IN ('','0') "
            strsql = strsql & "And ub.cc Is Not NULL And ub.cc Not IN ('','0') "
            strsql = strsql & sRota

            entidade_banco.QUERY_NAME = strsql
            tabela_banco = repositorio_banco.Consultar(entidade_banco)

            ' counter starts at 1 for the header and is incremented before each detail is built.
            ' With 3 invoices the details are numbered 2, 3 and 4.
            If tabela_banco.Rows.Count > 0 Then
                counter = 1
                Dim di_percentual_executado As Double = 0
                pgb.Value = 0
                pgb.Minimum = 0
                pgb.Maximum = tabela_banco.Rows.Count
                Dim total_de_registros As Integer = tabela_banco.Rows.Count
                For Each row As DataRow In tabela_banco.Rows

                    counter = counter + 1

                    'parte do titulo
                    lsTipoRegistro = "1" 'TIPO DE REGISTRO
                    lsTipoPedido = IIf(IsDBNull(row.Item("strTipoInscricao")), "0", row.Item("strTipoInscricao")) 'CPF = 01 CNPJ = 02
                    lsNumeroInscricao = IIf(IsDBNull(row.Item("strNumeroInscricao")), "", row.Item("strNumeroInscricao"))
                    ' Removes dots, slashes, dashes and backslashes, then fills the value to 14
                    ' characters with "0". For example, "123.456.789-01" becomes "12345678901"
                    ' before it is filled.
                    lsNumeroInscricao = Replace(Replace(Replace(Replace(lsNumeroInscricao, ".", ""), "/", ""), "-", ""), "\", "")
                    lsNumeroInscricao = PreparaCampo(lsNumeroInscricao, 0, 14, "0")
                    lsNumeroRemessa = "000"
                    lsSequenciaBoleto = "00"
                    lsContrato = Replace(GetConfig("numero.cliente.banco.sigcb", Nothing, Nothing, ""), "-", "")
                    lsCarteira = "2"
                    lsLocalFatura = "0"
                    lsUsoEmpresa = "00"

                    lsZona = IIf(IsDBNull(row.Item("strZona")), "", row.Item("strZona"))
                    lsLivro = IIf(IsDBNull(row.Item("strLivro")), "", row.Item("strLivro"))
                    lsConta = IIf(IsDBNull(row.Item("strConta")), "", row.Item("strConta"))
                    lsNumnf = IIf(IsDBNull(row.Item("strNumnf")), "", row.Item("strNumnf"))

                    lsDocumento = lsNumnf
                    lsVencimento = VB6.Format(IIf(IsDBNull(row.Item("strDataVc")), "000000", row.Item("strDataVc")), "ddMMyy")
                    lsDOC = "0000000000000"
                    lsCodigoCarteira = "I"

                    ' The width is computed from the untrimmed number but the trimmed one is
                    ' appended. For numnf "1234" this gives 21 zeros plus "1234", 25 characters in
                    ' total.
                    ln_tam = 25 - Len(lsDocumento)
                    lsNossoNumero = PreparaCampo("", 1, ln_tam, "0") & Trim(lsDocumento)

                    ' Same zero fill to 10 characters: "1234" becomes "0000001234". The
                    ' 10-character width holds only while numnf has no more than 10 characters.
                    ln_tam = 10 - Len(lsDocumento)
                    lsNumDocCliente = PreparaCampo("", 1, ln_tam, "0") & Trim(lsDocumento)

                    lsCodigoInstrucao = "0000"
                    ls_Nosso_Numero = IIf(IsDBNull(row.Item("ContaCorrente")), "", Replace(row.Item("ContaCorrente"), "-", ""))
                    ls_Nosso_Numero = PreparaCampo(ls_Nosso_Numero, 1, 5, " ")

                    lsContaCorrenteBeneficiario = IIf(IsDBNull(row.Item("ContaCorrente")), "", row.Item("ContaCorrente"))
                    lsContaCorrenteBeneficiario = Strings.Right(lsContaCorrenteBeneficiario, 1)

                    lsAgencia = IIf(IsDBNull(row.Item("Agencia")), "", Replace(row.Item("Agencia"), "-", ""))
                    lsAgencia = PreparaCampo(lsAgencia, 1, 4, " ")

                    lsCodBarra = IIf(IsDBNull(row.Item("codbarra_imagem")), "", row.Item("codbarra_imagem"))
                    ' Takes characters 23 to 30 of the stored barcode value. A shorter value
                    ' yields fewer characters, and PreparaCampo brings the field back to 8.
                    lsCampoLivre = Mid(lsCodBarra, 23, 8)
                    lsCampoLivre = PreparaCampo(lsCampoLivre, 0, 8, "0")

                    lsSacadoUF = Space(2)
                    lsSacadoCidade = "1"
                    lsBairroCedente = Space(1)

                    lsJurosDia = VB6.Format(IIf(IsDBNull(row.Item("strDataJuros")), "000000", row.Item("strDataJuros")), "ddMMyy")
                    lsTipoPercJuros = "0"
                    lsBairroCedente = Space(22)
                    lsCodigoMulta = "109"
                    lsDataMulta = "01"
                    lsVencimento = VB6.Format(IIf(IsDBNull(row.Item("strVencimento")), "000000", row.Item("strVencimento")), "ddMMyy")
                    ' A null net value is passed as 0, and the value is then fitted to 13
                    ' characters with "0" fill.
                    lsValor = PreparaCampo(IIf(IsDBNull(row.Item("strValorTituloLiquido")), 0, row.Item("strValorTituloLiquido")), 0, 13, "0")
                    lsCodigoBanco = "341"
                    lsBranco3 = "00000"
                    ' One particular company sigla gets document kind "01"; every other company
                    ' gets "08".
                    lsEspecieDoc = IIf(gstrEmpresa_Sigla = "PRIBENIA", "01", "08")
                    lsAceite = "A"
                    lsDataEmissao = VB6.Format(IIf(IsDBNull(row.Item("strDataEmissaoTitulo")), "000000", row.Item("strDataEmissaoTitulo")), "ddMMyy")
                    lsTipoPag1 = "10"
                    lsTipoPag2 = "10"
                    lsDescontoPrimeiroDia = "0000000000000"
                    lsDataDesconto = "000000"  ' data limite concessão de desconto
                    lsAbatimento = "0000000000000" ' valor do desconto
                    lsJurosPorDiaDeAtraso = "0000000000000"
                    lsMultaPercentual = "0000000000000"

                    '****************************************************************************************************************
                    '                                       PARTE DO SACADO                                                 *
                    '****************************************************************************************************************
                    lsSacadoNumero = IIf(IsDBNull(row.Item("strNumeroInscricaoDetalheRemessa")), "", row.Item("strNumeroInscricaoDetalheRemessa"))
                    ' Same punctuation removal and the same rule as the SQL strTipoInscricao:
                    ' fewer than 14 digits gives "01", otherwise "02". So "12.345.678/0001-90" (14
                    ' digits) gives "02".
                    lsSacadoNumero = Replace(Replace(Replace(Replace(lsSacadoNumero, ".", ""), "/", ""), "-", ""), "\", "")
                    lsSacadoTipoInscricao = IIf(Len(lsSacadoNumero) < 14, "01", "02")
                    lsSacadoNumero = PreparaCampo(lsSacadoNumero, 0, 14, "0")
                    lsSacadoNome = IIf(IsDBNull(row.Item("strNome")), "", row.Item("strNome"))
                    lsSacadoNome = PreparaCampo(Mid(lsSacadoNome, 1, 30), 1, 30, " ")
                    lsSacadoEnd = IIf(IsDBNull(row.Item("strEndereco")), "", row.Item("strEndereco"))
                    lsSacadoBairro = IIf(IsDBNull(row.Item("strBairro")), "", row.Item("strBairro"))
                    lsSacadoCEP = IIf(IsDBNull(row.Item("strCEP")), "", row.Item("strCEP"))
                    lsSacadoCidade = IIf(IsDBNull(row.Item("strCidade")), "", row.Item("strCidade"))
                    lsSacadoUF = IIf(IsDBNull(row.Item("strUF")), "", row.Item("strUF"))

                    ' If any one of the five address parts of the unit is empty, all five are
                    ' replaced by the company's address from the empresa row. The payer address is
                    ' therefore never a mix of the two.
                    If lsSacadoEnd = "" Or lsSacadoCEP = "" Or lsSacadoCidade = "" Or lsSacadoBairro = "" Or lsSacadoUF = "" Then
                        lsSacadoEnd = IIf(IsDBNull(row.Item("strEnderecoEmpresa")), "", row.Item("strEnderecoEmpresa"))
                        lsSacadoCEP = IIf(IsDBNull(row.Item("strCEPEmpresa")), "", row.Item("strCEPEmpresa"))
                        lsSacadoCidade = IIf(IsDBNull(row.Item("strCidadeEmpresa")), "", row.Item("strCidadeEmpresa"))
                        lsSacadoBairro = IIf(IsDBNull(row.Item("strBairroEmpresa")), "", row.Item("strBairroEmpresa"))
                        lsSacadoUF = IIf(IsDBNull(row.Item("strUFEmpresa")), "", row.Item("strUFEmpresa"))
                    End If
                    ' Each part is cut with Mid and then fitted by PreparaCampo to its fixed
                    ' width: address 40, bairro 12, city 15, UF 2.
                    lsSacadoEnd = PreparaCampo(Mid(lsSacadoEnd, 1, 40), 1, 40, " ")
                    lsSacadoBairro = PreparaCampo(Mid(lsSacadoBairro, 1, 12), 1, 12, " ")
                    ' The CEP only loses dashes, dots and surrounding spaces and is neither cut
                    ' nor filled. "12.345-678" becomes "12345678", and a CEP that is not exactly 8
                    ' digits changes the record length.
                    lsSacadoCEP = Replace(Replace(Trim(lsSacadoCEP), "-", ""), ".", "")
                    If lsSacadoCEP = String.Empty Then
                        lsSacadoCEP = "00000000"
                    End If

                    lsSacadoCidade = PreparaCampo(Mid(lsSacadoCidade, 1, 15), 1, 15, " ")
                    lsSacadoUF = PreparaCampo(Mid(lsSacadoUF, 1, 2), 1, 2, " ")

                    lsDataLimiteDesconto = "000000"
                    lsEspecie = "0000000000"
                    lsDocumento = Space(30)
                    lsInstrucao1 = "00"
                    lsNumeroDiasProtesto = "99"
                    lsMoeda = "1"
                    ' Detail sequence number, fitted to 6 digits, for example counter 2 gives
                    ' "000002".
                    lsNumSequencial = PreparaCampo(counter, 0, 6, "0")
                    lsFiller = Space(21)

                    ' The detail widths add up to 400:
                    ' 1+2+14+4+2+5+1+4+4+25+8+13+3+21+1+2+10+6+13+3+5+2+1+6+2+2+13+6+13+13+13+2+14+30+10+40+12+8+15+2+30+4+6+2+1+6.
                    ' This holds when the agency is 4 characters, the account number 5 and the CEP
                    ' 8.
                    sLinha = String.Empty
                    sLinha = lsTipoRegistro
                    sLinha = sLinha & lsTipoPedido
                    sLinha = sLinha & lsNumeroInscricao
                    sLinha = sLinha & lsAgenciaBeneficiario
                    sLinha = sLinha & lsSequenciaBoleto
                    sLinha = sLinha & numero_conta_corrente
                    sLinha = sLinha & digito_conta_corrente
                    sLinha = sLinha & Space(4)
                    sLinha = sLinha & lsCodigoInstrucao
                    sLinha = sLinha & lsNossoNumero
                    sLinha = sLinha & lsCampoLivre
                    sLinha = sLinha & lsDOC
                    sLinha = sLinha & lsCodigoMulta
                    sLinha = sLinha & lsFiller
                    sLinha = sLinha & lsCodigoCarteira
                    sLinha = sLinha & lsDataMulta
                    sLinha = sLinha & lsNumDocCliente
                    sLinha = sLinha & lsVencimento
                    sLinha = sLinha & lsValor
                    sLinha = sLinha & lsCodigoBanco
                    sLinha = sLinha & lsBranco3
                    sLinha = sLinha & lsEspecieDoc
                    sLinha = sLinha & lsAceite
                    sLinha = sLinha & lsDataEmissao
                    sLinha = sLinha & lsTipoPag1
                    sLinha = sLinha & lsTipoPag2
                    sLinha = sLinha & lsDescontoPrimeiroDia
                    sLinha = sLinha & lsDataDesconto
                    sLinha = sLinha & lsAbatimento
                    sLinha = sLinha & lsJurosPorDiaDeAtraso
                    sLinha = sLinha & lsMultaPercentual
                    sLinha = sLinha & lsSacadoTipoInscricao
                    sLinha = sLinha & lsSacadoNumero
                    sLinha = sLinha & lsSacadoNome
                    sLinha = sLinha & Space(10)
                    sLinha = sLinha & lsSacadoEnd
                    sLinha = sLinha & lsSacadoBairro
                    sLinha = sLinha & lsSacadoCEP
                    sLinha = sLinha & lsSacadoCidade
                    sLinha = sLinha & lsSacadoUF
                    sLinha = sLinha & lsDocumento
                    sLinha = sLinha & Space(4)
                    sLinha = sLinha & lsDataLimiteDesconto
                    sLinha = sLinha & lsNumeroDiasProtesto
                    sLinha = sLinha & Space(1)
                    sLinha = sLinha & lsNumSequencial
                    PrintLine(intArq, sLinha)

                Next

                ' The trailer is "9", 393 blanks and a 6-digit count. The count is counter + 1,
                ' the header plus the details plus the trailer itself, so 3 invoices give 000005.
                lsTipoRegistro = "9"
                lsBarra = Space(393)
                lsQtd = PreparaCampo(counter + 1, 0, 6, "0")

                sLinha = String.Empty
                sLinha = lsTipoRegistro
                sLinha = sLinha & lsBarra
                sLinha = sLinha & lsQtd
                PrintLine(intArq, sLinha)

                ' The file is closed before the sequence is saved, so a failed UPDATE still leaves
                ' a complete file on disk.
                FileClose(intArq)

                MsgBox("Processo Concluído! Arquivo gerado: " & Trim(sNomeArquivo), MsgBoxStyle.Information, "Mensagem do Sistema")

                ' The incremented sequence is saved only when rows were tied to the current bank.
                ' In the "N" mode, and when no rows were found, the stored value stays as it was.
                If sFiltraBancos <> "N" Then

                    strsql = "UPDATE bancos SET sequencialboleto = " & lngSequencial & " WHERE bancos.ban_id = " & iintBanID
                    entidade_banco.QUERY_NAME = strsql
                    repositorio_banco.Execute(entidade_banco)

                End If

            Else
                ' The header has already been written, so the .rem file is left in place
                ' containing only that one record.
                MsgBox("Nao foram encontrados registros para sua seleção", MsgBoxStyle.Information, "Mensagem do Sistema")
                FileClose(intArq)
            End If
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' Puts the cursor back and closes the channel only if FreeFile had already assigned
            ' one, since intArq is still 0 when the failure happens before the file is opened.
            Me.Cursor = Cursors.Default
            If intArq <> 0 Then FileClose(intArq)
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Mensagem do Sistema")
        End Try

    End Sub

#End Region

End Class
