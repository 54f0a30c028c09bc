' Builds a fixed-width remittance file of billing slips from invoice rows and records the slip
' sequence number in the banks table. A single method runs it all in order. It checks the target
' path, opens the output file, reads the current sequence, writes an XML declaration line, and
' builds a SQL filter from the form's controls. It then queries invoices joined to units and
' consumers and writes one 400-column detail line per row, followed by a trailer line. It relies
' on form-level state that is declared elsewhere: strsql, lngSequencial, strTabela, sFiltraBancos,
' iintBanID, gstrEmpresa_Sigla and the company fields filled by sDadosEmpresa. The file number is
' opened before the queries and is closed again in Finally on every path.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FrmEnviarBcos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes typed text safe to place inside a single-quoted SQL literal by doubling each backslash
    ''' and each single quote. For example, a\b'c becomes a\\b''c. Zona, livro, conta and mesano
    ''' pass through here before they are concatenated into the WHERE clause.
    ''' </summary>
    Private Function EscaparValorSql(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Returns nothing and reports to the user only through message boxes. Any exception is caught,
    ''' its message is shown, and the cursor is reset, so callers never see it.
    ''' </summary>
    Private Sub GerarArquivoRemessaBoletoCaixaCNAB400_XML()
        ' intQtdeBoleto counts checked route items, not slips. It starts at zero because it is
        ' never assigned before the route loop.
        Dim i, intQtdeBoleto As Integer
        Dim strFiltro As String

        Dim NomeArq As String = ""
        Dim intLinhas As Short = 0
        Dim strArquivo As String = ""
        Dim strAux As String = ""

        ' objetoEntidade carries the SQL text in QUERY_NAME, and objetoAplicao runs it: Consultar
        ' returns a DataTable and Execute runs the update. The same pair is reused for each of the
        ' three statements, so QUERY_NAME must be set again before every call.
        Dim tb1 As DataTable
        Dim objetoEntidade As New entidadeAtualizaBancoDados
        Dim objetoAplicao As New repositorioAtualizaBancoDados

        Dim iperc As Double
        Dim ires As Integer
        ' Each of the following variables holds one segment of an output line as text. Read each
        ' one by the value assigned to it and by the neighbouring column comments, not by its
        ' name.
        Dim Cab_IdentificacaoRegistro As String = String.Empty
        Dim DetSegU_ComplementoRegistro As String = String.Empty
        Dim DetSegU_CodigoMoeda As String = String.Empty
        Dim DetSegT_NossoNumero As String = String.Empty
        Dim DetSegT_CodigoCedente2 As String = String.Empty
        Dim DetSegT_ValorDesconto As String = String.Empty
        Dim DetSegT_TipoInscricao As String = String.Empty
        Dim DetSegT_CodigoOcorrenciaSacado As String = String.Empty
        Dim DetSegT_DataOcorrenciaSacado As String = String.Empty
        Dim DetSegT_CodigoMovimentoRemessa As String = String.Empty
        Dim DetSegT_CodigoMovimentoRetorno As String = String.Empty
        Dim DetSegT_IdentificacaoTitulo As String = String.Empty
        Dim DetSegT_Instrucao1 As String = String.Empty
        Dim DetSegU_NumeroRemessa As String = String.Empty
        Dim DetSegT_DVAgenciaMantenedorCodigoCedente As String = String.Empty
        Dim DetSegT_ValorJurosDiario As String = String.Empty
        Dim DetSegT_NumeroSequencial As String = String.Empty
        Dim DetSegU_CodigoCarteira As String = String.Empty
        Dim DetSegU_CodigoBancoCorrespondente As String = String.Empty
        Dim DetSegU_CodigoOcorrenciaPagador As String = String.Empty
        Dim DetSegT_NumeroInscricaoCedente As String = String.Empty
        Dim DetSegT_AgenciaMantenedora As String = String.Empty
        Dim DetSegT_CodigoCarteira As String = String.Empty
        Dim DetSegU_DataOcorrenciaPagador As String = String.Empty
        Dim wVencimentoBase As String = String.Empty
        Dim wDVcodBarra As String = String.Empty
        Dim wCampoMulta_B106 As String = String.Empty
        Dim wMoeda_B107 As String = String.Empty
        Dim wCampoMulta_B108 As String = String.Empty
        Dim wCampoMulta_B109 As String = String.Empty
        Dim wCampoJurosVlrUnit_B110 As String = String.Empty
        Dim wCampoMulta_B111 As String = String.Empty
        Dim wCampoCod_Prod_B113 As String = String.Empty
        Dim wCampoCod_Prod_B114 As String = String.Empty
        Dim wCalculaDV_B115 As String = String.Empty
        Dim wCampoCod_Prod_B117 As String = String.Empty
        Dim wCampoCod_Prod_B118 As String = String.Empty
        Dim wCampoCod_Prod_B119 As String = String.Empty
        Dim wCampoCod_Prod_B120 As String = String.Empty
        Dim wCampoCod_Prod_B121 As String = String.Empty
        Dim wCampoCod_Prod_B122 As String = String.Empty
        Dim wCampoCod_Prod_B123 As String = String.Empty
        Dim wCampoCod_Prod_B124 As String = String.Empty
        Dim wCampoCod_Prod_B125 As String = String.Empty
        Dim wCampoCod_Prod_B126 As String = String.Empty
        Dim wCampoCod_Prod_B127 As String = String.Empty
        Dim wCampoCod_Prod_B128 As String = String.Empty
        Dim wCampoCod_Prod_B129 As String = String.Empty
        Dim wCampoCod_Prod_B130 As String = String.Empty
        Dim wCampoCod_Prod_B131 As String = String.Empty
        Dim DetSegU_ComplementoOcorrencia As String = String.Empty
        Dim wNomeConsumidor As String = String.Empty
        Dim wEndereco As String = String.Empty
        Dim wCampoCod_Prod_B132 As String = String.Empty
        Dim wCampoCod_Prod_B133 As String = String.Empty
        Dim wCampoCod_Prod_B134 As String = String.Empty
        Dim wCampoCod_Prod_B135 As String = String.Empty
        Dim wCampoCod_Prod_B136 As String = String.Empty
        Dim wCampoCod_Prod_B137 As String = String.Empty
        Dim wCampoCod_Prod_B138 As String = String.Empty
        Dim wCampoCod_Prod_B139 As String = String.Empty
        Dim wCampoCod_Prod_B140 As String = String.Empty
        Dim wCampoCod_Prod_B141 As String = String.Empty
        ' Record counter for the detail lines. It is set to 1 before the loop and incremented at
        ' the top of each pass, so the first detail line gets 2. With three rows the details are
        ' numbered 2, 3 and 4, and the trailer is numbered 5.
        Dim IDetRem As Long = 0
        Dim DetSegU_NumeroSequencial As String = String.Empty
        Dim wNumeroTitulo As String = String.Empty
        Dim wNumeroZona As String = String.Empty
        Dim wNumeroLivro As String = String.Empty
        Dim wNumeroConta As String = String.Empty
        Dim wCodBarra As String = String.Empty
        Dim strDataVenc As String = String.Empty
        Dim wNumnf As String = String.Empty
        Dim RodTrail_IdentificacaoRegistro As String = String.Empty
        Dim RodTrail_ComplementoRegistro As String = String.Empty
        Dim RodTrail_NumeroSequencial As String = String.Empty

        ' Every step below sits inside one Try, so a failed query or file error skips straight to
        ' the message box while Finally still releases the file number.
        Try
            '------------------------------------------------------------------------------------
            strAux = ""

            ' A blank or whitespace-only directory stops here, before any file is created, and
            ' moves focus back to the field.
            If Len(Trim(txtDir.Text)) = 0 Then
                MsgBox("Diretório de destino não foi informado!", MsgBoxStyle.Information, "Mensagem do Sistema")
                txtDir.Focus()
                Exit Sub
            End If

            ' The directory box holds the whole path without an extension. For example,
            ' C:\rem\lote becomes C:\rem\lote.rem.
            NomeArq = Trim(txtDir.Text) & ".rem"
            Cursor = Cursors.WaitCursor

            ' FreeFile returns an unused file number. OpenMode.Output creates the file, or empties
            ' it if it already exists, before any data has been selected.
            intLinhas = FreeFile()
            FileOpen(intLinhas, NomeArq, OpenMode.Output)

            '--------------------------------------------------- dados da empresa e contrato caixa
            Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa,
                               sFoneEmpresa, sWebEmpresa, scpfCNPF, "")
            '-----------------------------------------------------------------------------
            strsql = "SELECT SEQUENCIALBOLETO From bancos Where nrbco = '104' "
            ' Reads the stored slip sequence. Later, the UPDATE at the end writes lngSequencial
            ' back to the banks table.
            objetoEntidade.QUERY_NAME = strsql
            tb1 = objetoAplicao.Consultar(objetoEntidade)

            ' If several rows match, the last row wins. A DBNull sequence becomes "1", both for
            ' the remittance number and for lngSequencial.
            If tb1.Rows.Count > 0 Then
                lngSequencial = 0
                For Each row As DataRow In tb1.Rows
                    DetSegU_NumeroRemessa = IIf(IsDBNull(row("SEQUENCIALBOLETO")) = True, "1", row("SEQUENCIALBOLETO"))
                    lngSequencial = IIf(IsDBNull(row("SEQUENCIALBOLETO")) = True, "1", row("SEQUENCIALBOLETO"))
                Next
            Else
                DetSegU_NumeroRemessa = "1"
            End If

            ' An empty or "0" sequence is normalised to "1", so the remittance number is never
            ' zero.
            If DetSegU_NumeroRemessa = String.Empty Or DetSegU_NumeroRemessa = "0" Then
                DetSegU_NumeroRemessa = "1"
            End If

            '------------------------------------------------------------------------------------------------------------
            ' cabeçalho
            ' tipo de registro (1-1)
            Cab_IdentificacaoRegistro = "0"
            DetSegU_ComplementoRegistro = "1"
            DetSegU_CodigoMoeda = "REM.TST"
            ' identificação do arquivo (80-83)
            DetSegT_NossoNumero = "01"
            ' literal remessa (84-93)
            DetSegT_CodigoCedente2 = "COBRANCA"
            ' código do serviço (95-96) 
            DetSegT_ValorDesconto = "4262"
            ' código da empresa 97-103)
            DetSegT_TipoInscricao = "1113791"
            ' nome da empresa (104-133)
            DetSegT_CodigoOcorrenciaSacado = ""
            DetSegT_DataOcorrenciaSacado = sNomeEmpresa
            ' código do banco (120-122)
            DetSegT_CodigoMovimentoRemessa = "104"
            ' nome do banco (123-142)
            DetSegT_CodigoMovimentoRetorno = "CAIXA ECONOMICA"
            ' data de geração do arquivo (165-170)
            DetSegT_IdentificacaoTitulo = VB6.Format(Today, "ddmmyy")
            ' número da versão do layout (174-176)
            DetSegT_Instrucao1 = "007"
            ' messagem expandida (246-286)
            DetSegT_CodigoOcorrenciaSacado = ""
            ' número sequencial do arquivo
            DetSegT_DVAgenciaMantenedorCodigoCedente = DetSegU_NumeroRemessa
            ' identificador de início do arquivo utilizado na transmissão (393-400)
            DetSegT_ValorJurosDiario = "000001"

            ' escreve identificação do xml
            PrintLine(intLinhas, "<?xml version=""1.0"" encoding=""utf-8""?>")

            ' strFiltro collects the optional AND clauses that are appended at the very end of the
            ' main query.
            strFiltro = String.Empty
            ' ----------------------------------------------------------------------
            ' incluído como padrão o filtro por rota 
            strFiltro = "AND mid(f.rota,1,4) IN ( "
            ' Each checked route is wrapped in quotes and followed by a comma. The list is matched
            ' against the first four characters of f.rota.
            For i = 0 To lvRota.Items.Count - 1
                If lvRota.Items(i).Checked = True Then
                    strFiltro = strFiltro & "'" & lvRota.Items(i).Text & "',"
                    intQtdeBoleto = intQtdeBoleto + 1
                End If
            Next
            '
            If intQtdeBoleto > 0 Then
                ' Drops the trailing comma and closes the list. For example, checked 0101 and 0203
                ' give "AND mid(f.rota,1,4) IN ( '0101','0203') ". When nothing is checked the
                ' filter becomes a single space, so no route limit applies.
                strFiltro = Microsoft.VisualBasic.Left(strFiltro, Len(strFiltro) - 1) & ") "
            Else
                strFiltro = " "
            End If

            '
            If Len(Trim(txtZona.Text)) > 0 Then
                ' These filters are added only when the box has non-blank text, but the untrimmed,
                ' escaped text is what gets compared.
                strFiltro = strFiltro & "AND f.zona = '" & EscaparValorSql(txtZona.Text) & "' "
            End If

            If Len(Trim(txtLivro.Text)) > 0 Then
                strFiltro = strFiltro & "AND f.livro = '" & EscaparValorSql(txtLivro.Text) & "' "
            End If

            If Len(Trim(txtConta.Text)) > 0 Then
                strFiltro = strFiltro & "AND f.conta = '" & EscaparValorSql(txtConta.Text) & "' "
            End If

            ' The column aliases are read by name in the loop below. f.datavenc appears under four
            ' aliases, so the due date feeds several fields. strTipoInscricao is '01' for a
            ' document shorter than 14 characters and '02' otherwise; for example, 11 digits gives
            ' '01' and 14 digits gives '02'.
            strsql = "SELECT "
            strsql = strsql & "Case When LENGTH(c.cpf_cnpj) < 14 Then '01' Else '02' End As strTipoInscricao, "
            strsql = strsql & "c.cpf_cnpj As strNumeroInscricao, "
            strsql = strsql & "ub.zona As strZona, "
            strsql = strsql & "ub.livro As strLivro,"
            strsql = strsql & "ub.conta As strConta, "
            strsql = strsql & "f.datavenc As strDataVc, "
            strsql = strsql & "f.datavenc As strDataJuros, "
            strsql = strsql & "f.datavenc As strVencimento, "
            strsql = strsql & "f.valorliq As strValorTitulo, "
            strsql = strsql & "f.dataem As strDataEmissaoTitulo, "
            strsql = strsql & "f.datavenc As strDataDesconto, "
            strsql = strsql & "f.numnf As strNumnf, "
            strsql = strsql & "c.cpf_cnpj As strNumeroInscricaoDetalheRemessa, "
            strsql = strsql & "c.nome as strNome, "
            strsql = strsql & "c.end as strEndereco, "
            strsql = strsql & "c.bairro as strBairro, "
            strsql = strsql & "c.cep as strCEP, "
            strsql = strsql & "c.cidade as strCidade, "
            strsql = strsql & "c.uf as strUF, "
            strsql = strsql & "f.codbarra as codbarra "
            ' strTabela must supply the invoice table with the alias f, since every f.* reference
            ' depends on it.
            strsql = strsql & "FROM uc_faturamento ub INNER JOIN " & strTabela & " On(f.unid_id = ub.id) "
            strsql = strsql & "INNER JOIN consum c On(c.consreg = f.cons_id) "

            ' Both branches require the month/year from txtMesAno and an empty flgst. When
            ' sFiltraBancos is not "N", rows are also limited to this bank, whose id is formatted
            ' to three digits; for example, 5 becomes 005.
            If sFiltraBancos = "N" Then
                strsql = strsql & "Where 1=1 "
                strsql = strsql & "And f.mesano = '" & EscaparValorSql(txtMesAno.Text) & "' "
                strsql = strsql & "And f.flgst = '' "
            Else
                strsql = strsql & "Where 1=1 "
                strsql = strsql & "And f.mesano = '" & EscaparValorSql(txtMesAno.Text) & "' "
                strsql = strsql & "And f.banarrec = " & VB6.Format(iintBanID, "000") & " "
                strsql = strsql & "And f.flgst = '' "
            End If

            ' se diferente de vazio filtra o dia do vencimento desejado 
            If VB6.GetItemString(cmbDiaVenc, cmbDiaVenc.SelectedIndex) <> "" Then
                ' The selected day is padded to two digits, so 5 becomes "05". The empty first
                ' entry adds no day filter.
                strsql = strsql & "And DAY(f.datavenc) = """ & VB6.Format(VB6.GetItemString(cmbDiaVenc, cmbDiaVenc.SelectedIndex), "00") & """ "
            End If

            ' Neither option checked means invoices of every group are included.
            If optA.Checked = True Then
                strsql = strsql & "And f.grupo = 'A' "
            ElseIf optB.Checked = True Then
                strsql = strsql & "And f.grupo = 'B' "
            End If

            ' The checkbox chooses between rows flagged both mobile and mobile_retorno, and rows
            ' flagged neither. Rows with mixed flags are never selected. The identifiers use
            ' backtick quoting.
            If chkMobile.Checked = True Then
                strsql = strsql & " AND `mobile` = true AND `mobile_retorno` = true "
            Else
                strsql = strsql & " AND `mobile` = false AND `mobile_retorno` = false "
            End If

            ' Consumers without a CPF/CNPJ are excluded. strFiltro is appended last because it
            ' begins with AND or is a single space.
            strsql = strsql & "And Ifnull(c.cpf_cnpj,'') <> '' "
            strsql = strsql & strFiltro

            objetoEntidade.QUERY_NAME = strsql
            tb1 = objetoAplicao.Consultar(objetoEntidade)

            ' The detail lines and the trailer are written only when the query returns rows. The
            ' progress bar runs from 0 to the row count, one step per row.
            If tb1.Rows.Count > 0 Then
                '-----------------------------------------------------------------------
                ' Itens
                IDetRem = 1
                iperc = 0
                pgb.Value = 0
                pgb.Minimum = 0
                pgb.Maximum = tb1.Rows.Count

                ires = tb1.Rows.Count

                Dim row2 As DataRow

                For Each row2 In tb1.Rows
                    IDetRem = IDetRem + 1
                    ' tipo de registro (1-1) 
                    DetSegT_NumeroSequencial = "1"
                    ' código da inscrição (2-3) 
                    DetSegU_CodigoCarteira = IIf(IsDBNull(row2("strTipoInscricao")) = True, "0", row2("strTipoInscricao"))
                    ' número da inscrição (4-17)
                    DetSegU_CodigoBancoCorrespondente = IIf(IsDBNull(row2("strNumeroInscricao")) = True, "", row2("strNumeroInscricao"))
                    ' Strips dots, slashes, hyphens and backslashes from the document number. For
                    ' example, 12.345.678/0001-90 becomes 12345678000190.
                    DetSegU_CodigoBancoCorrespondente = Replace(Replace(Replace(Replace(DetSegU_CodigoBancoCorrespondente, ".", ""), "/", ""), "-", ""), "\", "")
                    ' Passed to PreparaCampo with width 14 and fill "0", so the document always
                    ' occupies a fixed span of the line.
                    DetSegU_CodigoBancoCorrespondente = PreparaCampo(DetSegU_CodigoBancoCorrespondente, 0, 14, "0")
                    ' The following values are fixed for every detail line and are written as
                    ' literals.
                    DetSegU_CodigoOcorrenciaPagador = "000"
                    DetSegT_NumeroInscricaoCedente = "1113791"
                    DetSegT_AgenciaMantenedora = "2"
                    DetSegT_CodigoCarteira = "0"
                    DetSegU_DataOcorrenciaPagador = "00"
                    ' DBNull zona, livro, conta and numnf become empty strings. The invoice number
                    ' serves as the title number.
                    wNumeroZona = IIf(IsDBNull(row2("strZona")) = True, "", row2("strZona"))
                    wNumeroLivro = IIf(IsDBNull(row2("strLivro")) = True, "", row2("strLivro"))
                    wNumeroConta = IIf(IsDBNull(row2("strConta")) = True, "", row2("strConta"))
                    wNumnf = IIf(IsDBNull(row2("strNumnf")) = True, "", row2("strNumnf"))
                    wNumeroTitulo = wNumnf

                    ' The due date is rendered as day, month and two-digit year, then passed to
                    ' PreparaCampo at width 6 with fill "0".
                    strDataVenc = VB6.Format(IIf(IsDBNull(row2("strDataVc")) = True, "000000", row2("strDataVc")), "ddMMyy")
                    strDataVenc = PreparaCampo(strDataVenc, 0, 6, "0")

                    ' identificação do título na empresa
                    wVencimentoBase = Trim(wNumeroTitulo & strDataVenc)
                    ' The company-side title identification is the invoice number followed by the
                    ' six-digit due date, passed to PreparaCampo at width 25 with fill "0" and
                    ' mode 1.
                    wVencimentoBase = PreparaCampo(wVencimentoBase, 1, 25, "0")

                    wCodBarra = IIf(IsDBNull(row2("codbarra")) = True, "", row2("codbarra"))
                    ' Takes characters 23 to 29 of the stored barcode, then prefixes "14" to a
                    ' 15-wide zero-filled copy, giving 17 characters. A barcode shorter than 23
                    ' characters yields an empty slice, so only fill remains.
                    wDVcodBarra = Mid(wCodBarra, 23, 7)
                    wDVcodBarra = "14" & PreparaCampo(wDVcodBarra, 0, 15, "0")

                    ' Blank and constant segments are built with Space() and literals so that
                    ' every following column stays in place.
                    wCampoMulta_B106 = Space(2)
                    wMoeda_B107 = "1"

                    wCampoMulta_B108 = Space(1)

                    wCampoMulta_B109 = VB6.Format(IIf(IsDBNull(row2("strDataJuros")) = True, "000000", row2("strDataJuros")), "ddMMyy")

                    wCampoJurosVlrUnit_B110 = "0"

                    wCampoMulta_B111 = Space(22)

                    ' identificação do título no banco correspondente
                    wCampoCod_Prod_B113 = "01"
                    ' identificação do título no banco correspondente
                    wCampoCod_Prod_B114 = "01"

                    ' The invoice number is passed to PreparaCampo again at width 10 with mode 1
                    ' and fill "0".
                    wCalculaDV_B115 = Trim(wNumeroTitulo)
                    wCalculaDV_B115 = PreparaCampo(wCalculaDV_B115, 1, 10, "0")

                    ' data do vencimento para cobrança (397-402)
                    wCampoCod_Prod_B117 = VB6.Format(IIf(IsDBNull(row2("strVencimento")) = True, "000000", row2("strVencimento")), "ddMMyy")

                    ' Valor do documento (403-412) 
                    wCampoCod_Prod_B118 = PreparaCampo(IIf(IsDBNull(row2("strValorTitulo")) = True, 0, row2("strValorTitulo")), 0, 13, "0")

                    ' código do banco encarregado da cobrança (413-415)
                    wCampoCod_Prod_B119 = "104"

                    ' brancos(416-420)
                    wCampoCod_Prod_B120 = "00000"

                    ' especie de moeda (421-422)
                    wCampoCod_Prod_B121 = IIf(gstrEmpresa_Sigla = "PRIBENIA", "01", "18")

                    ' código da aceitação (423)
                    wCampoCod_Prod_B122 = "A"

                    ' data da emissão (424-429)
                    wCampoCod_Prod_B123 = VB6.Format(IIf(IsDBNull(row2("strDataEmissaoTitulo")) = True, "000000", row2("strDataEmissaoTitulo")), "ddMMyy")

                    ' primeiro desconto (430-431)
                    wCampoCod_Prod_B124 = "02"

                    ' segundo desconto (432-433)
                    wCampoCod_Prod_B125 = "00"

                    ' Zero-filled 13-digit amount fields and their date keep the unused discount
                    ' and rebate columns at a fixed width.
                    wCampoCod_Prod_B126 = "0000000000000"

                    ' data do segundo desconto (444-449)
                    wCampoCod_Prod_B127 = "000000"

                    ' terceiro desconto (450-462)
                    wCampoCod_Prod_B128 = "0000000000000"

                    wCampoCod_Prod_B129 = "0000000000000"

                    wCampoCod_Prod_B130 = "0000000000000"

                    ' The consumer document is cleaned and fitted again, in the same way as at the
                    ' start of the line, for this second position.
                    wCampoCod_Prod_B131 = "01"
                    DetSegU_ComplementoOcorrencia = IIf(IsDBNull(row2("strNumeroInscricaoDetalheRemessa")) = True, "", row2("strNumeroInscricaoDetalheRemessa"))
                    DetSegU_ComplementoOcorrencia = Replace(Replace(Replace(Replace(DetSegU_ComplementoOcorrencia, ".", ""), "/", ""), "-", ""), "\", "")
                    DetSegU_ComplementoOcorrencia = PreparaCampo(DetSegU_ComplementoOcorrencia, 0, 14, "0")

                    ' Mid cuts the name to 40 characters before PreparaCampo space-fills it, so a
                    ' long name cannot widen the line.
                    wNomeConsumidor = IIf(IsDBNull(row2("strNome")) = True, "", row2("strNome"))
                    wNomeConsumidor = PreparaCampo(Mid(wNomeConsumidor, 1, 40), 1, 40, " ")

                    ' Address, neighbourhood, city and state follow the same cut-then-fill rule,
                    ' with widths of 40, 12, 15 and 2.
                    wEndereco = IIf(IsDBNull(row2("strEndereco")) = True, "", row2("strEndereco"))
                    wEndereco = PreparaCampo(Mid(wEndereco, 1, 40), 1, 40, " ")

                    wCampoCod_Prod_B132 = IIf(IsDBNull(row2("strBairro")) = True, "", row2("strBairro"))
                    wCampoCod_Prod_B132 = PreparaCampo(Mid(wCampoCod_Prod_B132, 1, 12), 1, 12, " ")

                    ' cep do cliente
                    wCampoCod_Prod_B133 = IIf(IsDBNull(row2("strCEP")) = True, "", row2("strCEP"))
                    ' The hyphen and dots are removed and the CEP is fitted to eight digits (an
                    ' empty one to eight zeros), so the line keeps its width.
                    wCampoCod_Prod_B133 = Replace(Replace(Trim(wCampoCod_Prod_B133), "-", ""), ".", "")
                    wCampoCod_Prod_B133 = PreparaCampo(Mid(wCampoCod_Prod_B133, 1, 8), 0, 8, "0")

                    ' A city longer than 15 characters is cut, and a DBNull city is written as
                    ' spaces.
                    wCampoCod_Prod_B134 = IIf(IsDBNull(row2("strCidade")) = True, "", row2("strCidade"))
                    wCampoCod_Prod_B134 = PreparaCampo(Mid(wCampoCod_Prod_B134, 1, 15), 1, 15, " ")

                    wCampoCod_Prod_B135 = IIf(IsDBNull(row2("strUF")) = True, "", row2("strUF"))
                    wCampoCod_Prod_B135 = PreparaCampo(Mid(wCampoCod_Prod_B135, 1, 2), 1, 2, " ")

                    ' código da multa por atraso para cobrança
                    wCampoCod_Prod_B136 = "000000"

                    ' valor da multa por atraso para cobrança
                    wCampoCod_Prod_B137 = "0000000000"

                    ' Blank filler, followed by three fixed codes, completes the line before the
                    ' sequence number.
                    wCampoCod_Prod_B138 = Space(22)

                    '---------------------------------------------------------
                    wCampoCod_Prod_B139 = "00"
                    ' These fixed trailing codes are the same on every detail line.
                    wCampoCod_Prod_B140 = "99"
                    wCampoCod_Prod_B141 = "1"
                    ' número sequencial do registro no lote (restante do registro 395-400)
                    DetSegU_NumeroSequencial = PreparaCampo(IDetRem, 0, 6, "0")

                    '************************************************************************************************************
                    strArquivo = String.Empty

                    ' The concatenation order is the column order of the line. Moving or resizing
                    ' any segment shifts every column after it.
                    strArquivo = DetSegT_NumeroSequencial
                    strArquivo = strArquivo & DetSegU_CodigoCarteira
                    strArquivo = strArquivo & DetSegU_CodigoBancoCorrespondente
                    strArquivo = strArquivo & DetSegU_CodigoOcorrenciaPagador
                    strArquivo = strArquivo & DetSegT_NumeroInscricaoCedente
                    strArquivo = strArquivo & DetSegT_AgenciaMantenedora
                    strArquivo = strArquivo & DetSegT_CodigoCarteira
                    strArquivo = strArquivo & DetSegU_DataOcorrenciaPagador
                    strArquivo = strArquivo & wVencimentoBase
                    strArquivo = strArquivo & wDVcodBarra
                    strArquivo = strArquivo & wCampoMulta_B106
                    strArquivo = strArquivo & wMoeda_B107
                    strArquivo = strArquivo & wCampoMulta_B108
                    strArquivo = strArquivo & wCampoMulta_B109
                    strArquivo = strArquivo & wCampoJurosVlrUnit_B110
                    strArquivo = strArquivo & wCampoMulta_B111
                    strArquivo = strArquivo & wCampoCod_Prod_B113
                    strArquivo = strArquivo & wCampoCod_Prod_B114
                    strArquivo = strArquivo & wCalculaDV_B115
                    strArquivo = strArquivo & wCampoCod_Prod_B117
                    strArquivo = strArquivo & wCampoCod_Prod_B118
                    strArquivo = strArquivo & wCampoCod_Prod_B119
                    strArquivo = strArquivo & wCampoCod_Prod_B120
                    strArquivo = strArquivo & wCampoCod_Prod_B121
                    strArquivo = strArquivo & wCampoCod_Prod_B122
                    strArquivo = strArquivo & wCampoCod_Prod_B123
                    strArquivo = strArquivo & wCampoCod_Prod_B124
                    strArquivo = strArquivo & wCampoCod_Prod_B125
                    strArquivo = strArquivo & wCampoCod_Prod_B126
                    strArquivo = strArquivo & wCampoCod_Prod_B127
                    strArquivo = strArquivo & wCampoCod_Prod_B128
                    strArquivo = strArquivo & wCampoCod_Prod_B129
                    strArquivo = strArquivo & wCampoCod_Prod_B130
                    strArquivo = strArquivo & wCampoCod_Prod_B131
                    strArquivo = strArquivo & DetSegU_ComplementoOcorrencia
                    strArquivo = strArquivo & wNomeConsumidor
                    strArquivo = strArquivo & wEndereco
                    strArquivo = strArquivo & wCampoCod_Prod_B132
                    strArquivo = strArquivo & wCampoCod_Prod_B133
                    strArquivo = strArquivo & wCampoCod_Prod_B134
                    strArquivo = strArquivo & wCampoCod_Prod_B135
                    strArquivo = strArquivo & wCampoCod_Prod_B136
                    strArquivo = strArquivo & wCampoCod_Prod_B137
                    strArquivo = strArquivo & wCampoCod_Prod_B138
                    strArquivo = strArquivo & wCampoCod_Prod_B139
                    strArquivo = strArquivo & wCampoCod_Prod_B140
                    strArquivo = strArquivo & wCampoCod_Prod_B141
                    strArquivo = strArquivo & DetSegU_NumeroSequencial

                    ' PrintLine adds a line break after each record, so every row from the query
                    ' becomes exactly one line.
                    PrintLine(intLinhas, strArquivo)

                    ' One step per row; after the last row the bar reaches its Maximum.
                    pgb.Value = pgb.Value + 1

                Next
                ' rodapé
                RodTrail_IdentificacaoRegistro = "9"
                ' The trailer is "9", then 393 spaces, then a six-digit counter one above the last
                ' detail. With three rows this gives 9, the spaces and 000005.
                RodTrail_ComplementoRegistro = Space(393)
                ' número sequencial do registro no lote (restante do registro 395-400)
                RodTrail_NumeroSequencial = PreparaCampo(IDetRem + 1, 0, 6, "0")

                strArquivo = String.Empty
                strArquivo = RodTrail_IdentificacaoRegistro
                strArquivo = strArquivo & RodTrail_ComplementoRegistro
                strArquivo = strArquivo & RodTrail_NumeroSequencial

                ' The file is closed before the message box and the update, so it is complete on
                ' disk even if the update then fails.
                PrintLine(intLinhas, strArquivo)
                FileClose(intLinhas)
                '
                MsgBox("Processo Concluído! Arquivo gerado: " & Trim(NomeArq), MsgBoxStyle.Information, "Mensagem do Sistema")

                ' atualiza o sequencial do boleto quando utliza banco de dados (produção)
                If sFiltraBancos <> "N" Then
                    ' Writes back lngSequencial exactly as read at the start, because nothing in
                    ' this method changes it. This row is selected by ban_id, while the read used
                    ' the bank number column, so both must refer to the same row.
                    strsql = "UPDATE bancos SET sequencialboleto = " & lngSequencial & " WHERE bancos.ban_id = " & iintBanID
                    objetoEntidade.QUERY_NAME = strsql
                    objetoAplicao.Execute(objetoEntidade)
                End If
            Else
                ' With no rows, the file still exists, holding only the XML declaration line
                ' written earlier.
                MsgBox("Nao foram encontrados registros para sua seleção", MsgBoxStyle.Information, "Mensagem do Sistema")
                FileClose(intLinhas)
            End If

            ' The catch block resets the cursor on its own, because this line is skipped when an
            ' exception occurs.
            Cursor = Cursors.Default

        Catch ex As Exception
            Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Mensagem do Sistema")
        Finally
            ' The file number is closed again on every path. Any error from this repeat close is
            ' swallowed, so it cannot replace the message already shown.
            Try
                FileClose(intLinhas)
            Catch
            End Try
        End Try
    End Sub

End Class
