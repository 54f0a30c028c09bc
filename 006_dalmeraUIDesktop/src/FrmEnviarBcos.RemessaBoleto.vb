' Builds a fixed-width bank remittance file (CNAB style) of boletos, with one file header, one lot
' header, four detail segments (P, Q, R, S) per selected invoice, a lot trailer and a file
' trailer. The beneficiary's account and CNPJ are written identically in the headers and in
' segment P. The invoices come from one SQL query built from the form's filters: routes,
' zona/livro/conta, month, group, payment type, due day and billing bank. The form field
' lngSequencial is briefly set to 1 as the lot number, and the Finally block restores it from
' txtSequencial. When filtering by bank, the loaded sequence is saved to the bancos table and the
' next one is shown.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FrmEnviarBcos
    Inherits System.Windows.Forms.Form

    Private Sub GerarArquivoRemessaBoleto()
        ' Each of these is a local variable, so sSql starts as Nothing and inota starts at 0 on
        ' every call. strSql, lngSequencial and the str* bank fields are form-level and keep their
        ' values between calls.
        Dim sLinha, sSql, strrota As String

        Dim sdac, sNrBanco, scpf_cnpjBenef As String
        Dim scont As Integer
        Dim sNrCon, sdt, sel, sid, sbai, scid, sufc, scep As String
        Dim sNmCon, sendcon, sufcon, sbaicon, scnpjcpf, sQuemPaga, sNossoNumero, sMatricula As String
        Dim sVencto, sEmissao, sValor, sValorTotal As String
        Dim sNnf As Double
        Dim iFileNum As Short
        Dim inota, qreg As Integer
        Dim sAvisarDeb, sAcao, sContrato, sTarifa As String
        Dim rs As DataTable

        Dim sNumCarteira As String = "756"
        Dim sReservado As String = "0"
        Dim sCodBarra, sCodBarraImagem, CodBarraLinha As String
        Dim iSeqReg As Short
        Dim TotValor, tot_rateio As Double
        Dim sArquivoOrig, cep_agencia_emp, cep_resto, sTpInscr, strSeqEspec As String
        Dim NomeEmpresa, str_SeqTxtF, dt_geracao, cpfcnpfEmpresa As String
        Dim CodCedente, CodTipo, CodigoCedente, CodigoCedenteDigito As String
        Dim strEmpNome, strEmpNome30, NomeCedente, ContrBenef, sCodCedente As String

        Dim entidAtualizaBD As entidadeAtualizaBancoDados = New entidadeAtualizaBancoDados()
        Dim repoAtualizaBD As repositorioAtualizaBancoDados = New repositorioAtualizaBancoDados()

        Try
            cep_agencia_emp = ""
            ' An empty path leaves through Exit Sub before anything is opened; the Finally block
            ' still runs and resets lngSequencial.
            If Len(Trim(txtDir.Text)) = 0 Then
                MsgBox("Arquivo de destino não foi informado!", MsgBoxStyle.Information, "Mensagem do Sistema")
                txtDir.Focus()
                Exit Sub
            End If

            ' The ".rem" extension is always appended, so a typed "c:\x\remessa" writes
            ' "c:\x\remessa.rem". The final message shows the path without the extension.
            sArquivoOrig = Trim(txtDir.Text) & ".rem"

            Cursor = Cursors.WaitCursor

            ' FileOpen in Output mode creates the file or overwrites an existing one, and each
            ' PrintLine below adds one record followed by a line break.
            iFileNum = FreeFile()

            FileOpen(iFileNum, sArquivoOrig, OpenMode.Output)

            ' The company name and CNPJ used below (sNomeEmpresa, scpfCNPF) are passed to
            ' sDadosEmpresa before they are read.
            sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa,
                          sBairroEmpresa, sFoneEmpresa, sWebEmpresa, scpfCNPF, "")

            CodCedente = "4042"

            CodTipo = "8"

            ' The configured account number carries its check digit last. For example, "12345-6"
            ' loses the hyphen to become "123456", the digit "6" is split off, and "12345" remains
            ' for the account field.
            CodigoCedente = GetConfig("numero.conta.corrente.sicoob", Nothing, Nothing, "")
            CodigoCedente = Replace(CodigoCedente, "-", "")

            CodigoCedenteDigito = Strings.Right(CodigoCedente, 1)
            CodigoCedente = Mid(CodigoCedente, 1, Len(CodigoCedente) - 1)

            ' CodigoCedente and CodigoCedenteDigito together form the account block, which is
            ' repeated in the file header, the lot header and every segment P. All of them must
            ' stay in step.
            CodigoCedente = PreparaCampo(CodigoCedente, 0, 12, "0")

            NomeEmpresa = PreencheCampo(Mid(gstrEmpresa_Sigla, 1, 30), 20, " ", "D")

            ' Dots, slashes, hyphens and backslashes are stripped, so a formatted CNPJ becomes
            ' digits only before it is prepared at width 15 with "0".
            cpfcnpfEmpresa = Replace(scpfCNPF, ".", "")
            cpfcnpfEmpresa = Replace(cpfcnpfEmpresa, "/", "")
            cpfcnpfEmpresa = Replace(cpfcnpfEmpresa, "-", "")
            cpfcnpfEmpresa = Replace(cpfcnpfEmpresa, "\", "")

            cpfcnpfEmpresa = PreparaCampo(cpfcnpfEmpresa, 0, 15, "0")

            dt_geracao = VB6.Format(Today, "yyyymmdd")

            strConvenio = PreparaCampo(strConvenio, 1, 20, " ")
            strNrBco = PreparaCampo(strNrBco, 0, 3, "0")
            strNmBco = PreparaCampo(strNmBco, 1, 20, " ")

            strEmpNome = PreparaCampo(RemoverCaracterBANCOS(sNomeEmpresa, True), 1, 40, " ")
            strEmpNome30 = PreparaCampo(RemoverCaracterBANCOS(sNomeEmpresa, True), 1, 30, " ")

            ' This has to be captured before lngSequencial is set to 1 below. If it were moved
            ' after that line, the file header and the bancos update would receive 1 instead of
            ' the loaded sequence.
            str_SeqTxtF = PreparaCampo(lngSequencial, 0, 6, "0")

            NomeCedente = PreparaCampo("SICOOB", 1, 30, " ")

            ' Every batch number and the lot header's sequence use the value set here. The file
            ' header and bancos.sequencialboleto take the loaded sequence kept in str_SeqTxtF.
            lngSequencial = 1

            'HEADER DO ARQUIVO
            sLinha = sNumCarteira          'CÓDIGO DO BANCO NA COMPENSAÇÃO 001 A 003 003 NUM
            sLinha = sLinha & "0000"          'LOTE DE SERVIÇO
            sLinha = sLinha & "0"             'TIPO DE REGISTRO 008 A 008 001 NUM
            sLinha = sLinha & Space(9)        'USO EXCLUSIVO  FEBRABAN CNAB
            sLinha = sLinha & "2"             'TIPO DE INSCRIÇÃO DA EMPRESA 018 A 018 001 NUM
            ' Mid from position 2 drops the first character of the 15-wide value, so a prepared
            ' value such as "012345678000199" writes the 14 characters "12345678000199".
            sLinha = sLinha & Mid(cpfcnpfEmpresa, 2, Len(cpfcnpfEmpresa))     'NÚMERO DE INSCRIÇÃO 019 A 032 014 NUM
            sLinha = sLinha & Space(20)
            ' The constant "4042" goes through PreparaCampo with width 5 and fill "0". The same
            ' call is repeated in the lot header and in segment P, so the three records agree.
            sLinha = sLinha & PreparaCampo(CodCedente, 0, 5, "0")
            sLinha = sLinha & CodTipo
            sLinha = sLinha & CodigoCedente
            sLinha = sLinha & CodigoCedenteDigito
            sLinha = sLinha & sReservado
            sLinha = sLinha & moduleGlobal.RetiraAcentuacao(strEmpNome30)  'NOME DA EMPRESA
            sLinha = sLinha & NomeCedente     'NOME DO BANCO
            sLinha = sLinha & Space(10)
            sLinha = sLinha & "1"
            sLinha = sLinha & Format(Date.Now, "ddMMyyyy")
            ' In .NET format strings "HH" is the 24-hour hour, so 15:04:09 is written as 150409.
            sLinha = sLinha & Format(Date.Now, "HHmmss")
            sLinha = sLinha & str_SeqTxtF 'SEQUENCIA
            sLinha = sLinha & "081"                     'VERSAO
            sLinha = sLinha & "00000"  'DENSIDADE DE ARQUIVO
            sLinha = sLinha & Space(20)      'PARA O USO DO BANCO
            sLinha = sLinha & Space(20)      'PARA O USO DO CLIENTE
            sLinha = sLinha & Space(29)      'PARA USO EXCLUSIVO FEBRABAN CNAB
            PrintLine(iFileNum, sLinha)

            'HEADER DO LOTE

            sLinha = sNumCarteira
            ' The lot number is the lngSequencial value of 1 set above. Every detail segment and
            ' the lot trailer use the same expression, so every record of the lot carries the same
            ' lot number.
            sLinha = sLinha & PreparaCampo(Str(lngSequencial), 0, 4, "0") 'Numero sequencial
            sLinha = sLinha & "1" 'TIPO DE REGISTRO
            sLinha = sLinha & "R" 'TIPO DE operação
            sLinha = sLinha & "01" 'TIPO DE SERVIÇO
            sLinha = sLinha & Space(2)
            sLinha = sLinha & "040" 'versão layout
            sLinha = sLinha & Space(1) 'USO EXCLUSIVO
            sLinha = sLinha & "2"  'Tipo de inscricao da empresa
            sLinha = sLinha & cpfcnpfEmpresa 'CNPJ OU CPF
            sLinha = sLinha & Space(20)
            sLinha = sLinha & PreparaCampo(CodCedente, 0, 5, "0")
            sLinha = sLinha & CodTipo
            sLinha = sLinha & CodigoCedente
            sLinha = sLinha & CodigoCedenteDigito
            sLinha = sLinha & Space(1)
            sLinha = sLinha & moduleGlobal.RetiraAcentuacao(strEmpNome30)
            sLinha = sLinha & Space(40) 'Mensagem 1
            sLinha = sLinha & Space(40) 'Mensagem 2
            ' This uses the lot value 1 at width 8, not the loaded sequence held in str_SeqTxtF.
            sLinha = sLinha & PreparaCampo(Str(lngSequencial), 0, 8, "0") 'seq do arquivo
            sLinha = sLinha & Format((DateTime.Now), "ddMMyyyy") 'data de geração arquivo
            sLinha = sLinha & "00000000" 'Data do crédito.
            sLinha = sLinha & Space(33)             'PARA O USO FEBRABAN
            PrintLine(iFileNum, sLinha)             'grava os dados no arquivo


            ' sSql starts as Nothing, and VB treats it as an empty string when concatenating. Only
            ' the first four characters of f.rota are compared with the checked route codes.
            sSql = sSql & "    AND mid(f.rota,1,4) IN ( "
            For scont = 0 To lvRota.Items.Count - 1
                If lvRota.Items.Item(scont).Checked = True Then
                    sSql = sSql & "'" & lvRota.Items.Item(scont).Text & "',"
                    inota += 1
                End If
            Next
            If inota > 0 Then
                ' The trailing comma is cut off before closing the list. For example, checked
                ' routes "0101" and "0203" give "AND mid(f.rota,1,4) IN ( '0101','0203') ".
                sSql = Strings.Left(sSql, Len(sSql) - 1) & ") "
            Else
                ' With no route checked, the route condition is dropped entirely and invoices from
                ' every route qualify.
                sSql = " "
            End If

            ' Single quotes in the typed value are doubled, so a zona typed as 0'1 stays one SQL
            ' literal. The same applies to livro and conta below.
            If Len(Trim(txtZona.Text)) > 0 Then sSql = sSql & "  AND f.zona = '" & Replace(txtZona.Text, "'", "''") & "' "

            If Len(Trim(txtLivro.Text)) > 0 Then sSql = sSql & "  AND f.livro = '" & Replace(txtLivro.Text, "'", "''") & "' "

            If Len(Trim(txtConta.Text)) > 0 Then sSql = sSql & "  AND f.conta = '" & Replace(txtConta.Text, "'", "''") & "' "

            ' strSql is not declared in this method, so the form's field is overwritten here and
            ' later reused for the UPDATE statement.
            strSql = ""
            strSql = strSql & " SELECT ub.zona, " & vbCrLf &
                                  "        ub.livro, " & vbCrLf &
                                  "        ub.conta, " & vbCrLf &
                                  "        ub.agenc, " & vbCrLf &
                                  "        ub.cc, " & vbCrLf &
                                  "        ub.nome," & vbCrLf &
                                  "        f.datavenc," & vbCrLf &
                                  "        f.valortot, " & vbCrLf &
                                  "        f.valorliq, " & vbCrLf &
                                  "        f.unid_id, " & vbCrLf &
                                  "        f.cons_id, " & vbCrLf &
                                  "        f.numnf, " & vbCrLf &
                                  "        ub.flg_aviso_debito, " & vbCrLf &
                                  "        f.dataem, " & vbCrLf &
                                  "        c.cpf_cnpj as cpfcnpjconsumidor, " & vbCrLf
            strSql = strSql &
                                  "        c.nome as nomeconsumidor, " & vbCrLf &
                                  "        ub.end as endconsumidor, " & vbCrLf &
                                  "        ub.bairro as bairroconsumidor, " & vbCrLf &
                                  "        ub.cidade as cidadeconsumidor, " & vbCrLf &
                                  "        ub.cep as cepconsumidor, " & vbCrLf &
                                  "        ub.uf as ufconsumidor, " & vbCrLf &
                                  "        e.endereco as endconsumidorEmpresa, " & vbCrLf &
                                  "        e.bairro as bairroconsumidorEmpresa, " & vbCrLf &
                                  "        e.municipio as cidadeconsumidorEmpresa, " & vbCrLf &
                                  "        e.cep as cepconsumidorEmpresa, " & vbCrLf &
                                  "        e.uf as ufconsumidorEmpresa, " & vbCrLf &
                                  "        c.consreg, " & vbCrLf &
                                  "        f.codbarra, " & vbCrLf &
                                  "        f.codbarra_imagem " & vbCrLf
            ' strTabela must carry the alias f, because every join and condition refers to f. The
            ' CROSS JOIN repeats each invoice once per empresa row, so it expects a single company
            ' row, whose address serves as the fallback below.
            strSql = strSql & " FROM uc_faturamento ub  " & vbCrLf &
                                  String.Format(" INNER JOIN {0} ON f.unid_id = ub.id ", strTabela) & vbCrLf &
                                  " INNER JOIN consum c ON c.consreg = f.cons_id  " & vbCrLf &
                                  " CROSS JOIN empresa e " & vbCrLf

            ' The leitmensal join is added only for group B on a table whose name contains
            ' "nftransicao". The condition on l.ocorrenc further down uses the same test, and the
            ' two must stay paired or the query refers to an unknown alias l.
            If optB.Checked = True Then
                If InStr(strTabela, "nftransicao") > 0 Then
                    strSql = strSql & " LEFT JOIN leitmensal l ON l.zona = f.zona AND l.livro = f.livro AND l.conta = f.conta AND l.cons_id = f.cons_id AND l.unid_id = f.unid_id " & vbCrLf
                End If
            End If

            strSql = strSql & " WHERE 1 = 1 " & vbCrLf
            ' The month filter applies only outside PIX mode. PIX mode selects by payment date
            ' instead.
            If chkPagasPix.Checked = False Then strSql = strSql & String.Format("   AND f.mesano = '{0}'", Replace(txtMesAno.Text, "'", "''")) & vbCrLf

            strSql = strSql & "   AND f.valorliq > 0 " & vbCrLf
            ' optA selects group "A", and anything else selects "B".
            strSql = strSql & String.Format("   AND f.grupo = '{0}' ", If(optA.Checked, "A", "B")) & vbCrLf
            ' In PIX mode only invoices with flgst 'P' qualify; otherwise flgst must equal the
            ' empty string.
            strSql = strSql & String.Format("   AND f.flgst = '{0}' ", If(chkPagasPix.Checked, "P", "")) & vbCrLf
            ' Boolean formatting writes True or False, which MySQL reads as 1 or 0. Both mobile
            ' columns must equal the checkbox state.
            strSql = strSql & String.Format("   AND `mobile` = {0} ", chkMobile.Checked) & vbCrLf
            strSql = strSql & String.Format("   AND `mobile_retorno` = {0} ", chkMobile.Checked) & vbCrLf

            If optB.Checked = True Then
                If InStr(strTabela, "nftransicao") > 0 Then
                    strSql = strSql & "    AND (l.ocorrenc <> 97 OR f.flgmedfat = 'S')" & vbCrLf
                End If
            End If

            ' The chosen day is formatted with "00", so "5" becomes '05' and is compared with
            ' DAY(f.datavenc). Selecting the blank item adds no due-day filter.
            If VB6.GetItemString(cmbDiaVenc, cmbDiaVenc.SelectedIndex) <> "" Then strSql = strSql & String.Format("   AND DAY(f.datavenc) = '{0}' ", VB6.Format(VB6.GetItemString(cmbDiaVenc, cmbDiaVenc.SelectedIndex), "00")) & vbCrLf

            If sFiltraBancos <> "N" Then
                ' The bank ID is formatted to three digits, so 7 is written as '007'.
                strSql = strSql & String.Format("   AND f.banco_fatur = '{0}'", VB6.Format(iintBanID, "000")) & vbCrLf
            End If

            If chkPagasPix.Checked = True Then
                strSql = strSql & String.Format("   AND f.datapag = '{0}'", dtpDataPagamento.Value.ToString("yyyy-MM-dd")) & vbCrLf
                ' PIX mode keeps only invoices paid on the picked date that also have a 'pix' row
                ' in nfpix and an 'L' row in arrecadacao_automatica for the same numnf and mesano.
                strSql = strSql & "   AND EXISTS (SELECT 1 FROM `nfpix` WHERE `numnf` = f.numnf AND `mesano` = f.mesano and typescope = 'pix') " & vbCrLf
                strSql = strSql & "   AND EXISTS (SELECT 1 FROM `arrecadacao_automatica` WHERE `numnf` = f.numnf AND `mesano` = f.mesano and tipo = 'L') " & vbCrLf
            End If

            ' The route, zona, livro and conta conditions come last, after WHERE 1 = 1, so their
            ' leading AND always has something to attach to.
            strSql = strSql & sSql

            entidAtualizaBD.QUERY_NAME = strSql

            rs = repoAtualizaBD.Consultar(entidAtualizaBD)

            If rs.Rows.Count > 0 Then
                TotValor = 0

                ' The progress bar counts rows, and one step is added after each invoice's four
                ' segments are written.
                pgb.Value = 0
                pgb.Minimum = 0
                pgb.Maximum = rs.Rows.Count

                ' The row count is kept for the lot trailer's record and title counts.
                qreg = rs.Rows.Count

                For Each row As DataRow In rs.Rows
                    ' IIf evaluates both branches, which is harmless here because reading a DBNull
                    ' column does not throw. The defaults "000", "00" and "000000" keep the zona,
                    ' livro and conta parts at their usual widths.
                    sNrCon = IIf(IsDBNull(row("consreg")), "", row("consreg"))

                    sdt = IIf(IsDBNull(row("Zona")), "000", row("Zona"))
                    sel = IIf(IsDBNull(row("Livro")), "00", row("Livro"))
                    sid = IIf(IsDBNull(row("Conta")), "000000", row("Conta"))
                    sQuemPaga = IIf(IsDBNull(row("nome")), "", row("nome"))

                    sNnf = IIf(IsDBNull(row("numNf")), 0, row("numNf"))
                    sAvisarDeb = IIf(IsDBNull(row("flg_aviso_debito")), "N", row("flg_aviso_debito"))
                    ' Despite its name, scnpjcpf holds the consumer's name, which is written as
                    ' the payer name in segment Q.
                    scnpjcpf = IIf(IsDBNull(row("nomeconsumidor")), "", row("nomeconsumidor"))
                    sbai = IIf(IsDBNull(row("bairroconsumidor")), "", row("bairroconsumidor"))
                    scid = IIf(IsDBNull(row("cidadeconsumidor")), "", row("cidadeconsumidor"))
                    sufc = IIf(IsDBNull(row("ufconsumidor")), "", row("ufconsumidor"))
                    scep = IIf(IsDBNull(row("cepconsumidor")), "", row("cepconsumidor"))
                    scpf_cnpjBenef = IIf(IsDBNull(row("cpfcnpjconsumidor")), "", row("cpfcnpjconsumidor"))
                    sendcon = IIf(IsDBNull(row("endconsumidor")), "", row("endconsumidor"))
                    sCodBarra = IIf(IsDBNull(row("codbarra")), "", row("codbarra"))
                    sCodBarraImagem = IIf(IsDBNull(row("CodBarra_imagem")), "", row("CodBarra_imagem"))

                    ' The fallback is all or nothing. If any one of the five address parts is
                    ' empty, all five are replaced with the company's address, so the parts never
                    ' mix.
                    If sendcon = "" Or sbai = "" Or sufc = "" Or scid = "" Or scep = "" Then
                        sendcon = IIf(IsDBNull(row("endconsumidorEmpresa")), "", row("endconsumidorEmpresa"))
                        sbai = IIf(IsDBNull(row("bairroconsumidorEmpresa")), "", row("bairroconsumidorEmpresa"))
                        scid = IIf(IsDBNull(row("cidadeconsumidorEmpresa")), "", row("cidadeconsumidorEmpresa"))
                        scep = IIf(IsDBNull(row("cepconsumidorEmpresa")), "", row("cepconsumidorEmpresa"))
                        scep = Replace(scep, ".", "")
                        scep = Replace(scep, "-", "")
                        sufc = IIf(IsDBNull(row("ufconsumidorEmpresa")), "", row("ufconsumidorEmpresa"))
                    End If

                    ' Each part is cut and then prepared to its fixed width: name 40, district 15,
                    ' city 15, state 2 and street 40. These widths must match the segment Q
                    ' layout.
                    scnpjcpf = PreparaCampo(Mid(RemoverCaracterBANCOS(scnpjcpf, True), 1, 40), 1, 40, " ")
                    sbai = PreparaCampo(Mid(RemoverCaracterBANCOS(sbai, True), 1, 15), 1, 15, " ")
                    scid = PreparaCampo(Mid(RemoverCaracterBANCOS(scid, True), 1, 15), 1, 15, " ")
                    sufc = PreparaCampo(Mid(sufc, 1, 2), 1, 2, " ")
                    sendcon = PreparaCampo(Mid(RemoverCaracterBANCOS(sendcon, True), 1, 40), 1, 40, " ")

                    ' Only hyphens are removed from a consumer CEP, since the fallback above
                    ' already removed the dots. "12345-678" becomes "12345678", which splits into
                    ' "12345" and "678".
                    scep = Replace(Trim(scep), "-", "")
                    If Len(Trim(scep)) = 8 Then
                        cep_resto = Strings.Right(scep, 3)
                        scep = PreparaCampo(Mid(scep, 1, 5), 0, 5, 0)
                    Else
                        scep = "00000"
                        cep_resto = "000"
                        ' Any CEP that is not 8 characters long is replaced by the company's CEP,
                        ' whose last three characters become cep_resto and whose first five are
                        ' prepared as the main part.
                        scep = IIf(IsDBNull(row("cepconsumidorEmpresa")), "", row("cepconsumidorEmpresa"))
                        scep = Replace(scep, ".", "")
                        scep = Replace(scep, "-", "")
                        cep_resto = Strings.Right(scep, 3)
                        scep = PreparaCampo(Mid(scep, 1, 5), 0, 5, 0)
                    End If

                    scpf_cnpjBenef = Replace(scpf_cnpjBenef, ".", "")
                    scpf_cnpjBenef = Replace(scpf_cnpjBenef, "/", "")
                    scpf_cnpjBenef = Replace(scpf_cnpjBenef, "-", "")
                    scpf_cnpjBenef = Replace(scpf_cnpjBenef, "\", "")

                    ' After stripping, fewer than 14 characters counts as a CPF and is written as
                    ' type "1"; 14 or more counts as a CNPJ, type "2". For example,
                    ' "123.456.789-09" becomes 11 digits and type "1".
                    sTpInscr = IIf(Len(scpf_cnpjBenef) < 14, "1", "2")
                    scpf_cnpjBenef = PreparaCampo(scpf_cnpjBenef, 0, 15, "0")

                    Dim dtVencto As Date = VB6.Format(IIf(IsDBNull(row("datavenc")), "00000000", row("datavenc")), "dd/MM/yyyy")

                    ' A null due or issue date becomes "00000000", so the date fields keep their
                    ' eight positions.
                    sVencto = VB6.Format(IIf(IsDBNull(row("datavenc")), "00000000", row("datavenc")), "ddMMyyyy")
                    sVencto = PreparaCampo(sVencto, 0, 8, "0")
                    sEmissao = VB6.Format(IIf(IsDBNull(row("dataem")), "00000000", row("dataem")), "ddMMyyyy")
                    sEmissao = PreparaCampo(sEmissao, 0, 8, "0")
                    sValor = PreparaCampo(IIf(IsDBNull(row("Valorliq")), 0, row("Valorliq")), 0, 15, "0")
                    sValorTotal = IIf(IsDBNull(row("Valorliq")), 0, row("Valorliq"))
                    ' TotValor accumulates the liquid values of every row, and the lot trailer
                    ' writes the total.
                    TotValor = TotValor + IIf(IsDBNull(row("Valorliq")), 0, row("Valorliq"))
                    sQuemPaga = Mid(Trim(sQuemPaga), 1, 34)

                    ' The registration number joins zona, livro and conta. For example, "001",
                    ' "02" and "000345" give "00102000345".
                    sMatricula = sdt & sel & sid
                    ' The slash is removed from the month field and the result is formatted to six
                    ' digits before the registration number is appended. The result is prepared to
                    ' 25 characters with trailing spaces for segment P.
                    sNossoNumero = VB6.Format(Replace(txtMesAno.Text, "/", ""), "000000") & Trim(sMatricula)
                    sNossoNumero = PreparaCampo(sNossoNumero, 1, 25, " ")

                    ContrBenef = "272663"
                    sCodCedente = "4042"

                    '**************************** Detalhe segmento P

                    CodBarraLinha = Mid(sCodBarraImagem, 34, 8)
                    ' Eight characters starting at position 34 of the barcode image string are
                    ' taken and prepared at width 10 with "0".
                    CodBarraLinha = PreparaCampo(CodBarraLinha, 0, 10, "0")

                    ' iSeqReg is never reset inside the loop, so record numbers run across all
                    ' invoices. The first invoice gets P=1, Q=2, R=3 and S=4, and the second
                    ' starts at 5. As a Short, it counts at most 32767.
                    iSeqReg = iSeqReg + 1
                    strSeqEspec = "P"

                    ' Every detail segment opens with the same prefix: bank code, lot number,
                    ' record type "3", the sequence number and the segment letter.
                    sLinha = sNumCarteira
                    sLinha = sLinha & PreparaCampo(Str(lngSequencial), 0, 4, "0") 'LOTE DE SERVIÇO
                    sLinha = sLinha & "3"
                    sLinha = sLinha & PreparaCampo(Str(iSeqReg), 0, 5, "0")
                    sLinha = sLinha & strSeqEspec 'SEGMENTO
                    sLinha = sLinha & Space(1)
                    ' The checkbox chooses the movement code: checked writes "02" and unchecked
                    ' writes "01". All four segments repeat the same test, so they always agree.
                    sLinha = sLinha & IIf(chkBaixarTitulos.Checked = True, "02", "01")

                    sLinha = sLinha & PreparaCampo(CodCedente, 0, 5, "0")
                    sLinha = sLinha & CodTipo
                    sLinha = sLinha & CodigoCedente
                    sLinha = sLinha & CodigoCedenteDigito

                    sLinha = sLinha & Space(1)

                    sLinha = sLinha & CodBarraLinha
                    sLinha = sLinha & "01" 'tipo de cobrança
                    sLinha = sLinha & "011"
                    sLinha = sLinha & Space(5)
                    sLinha = sLinha & "1" 'cód. de moeda utilizado no título

                    sLinha = sLinha & "0" 'Tipo de desconto

                    sLinha = sLinha & Space(1)
                    sLinha = sLinha & "2" 'Tipo de venc.

                    sLinha = sLinha & "2"

                    ' The invoice number is written as the document number, prepared at width 15
                    ' with trailing spaces.
                    sLinha = sLinha & PreparaCampo(sNnf, 1, 15, " ")
                    sLinha = sLinha & sVencto
                    sLinha = sLinha & sValor
                    sLinha = sLinha & "00000"            'Agência
                    sLinha = sLinha & Space(1)
                    sLinha = sLinha & "02"

                    sLinha = sLinha & "N"
                    sLinha = sLinha & sEmissao
                    sLinha = sLinha & "0" 'CÓDIGO DE JUROS DE MORA
                    sLinha = sLinha & "00000000" ' DATA PARA COBRANÇA DE JUROS
                    sLinha = sLinha & "000000000000000" 'VALOR DE MORA POR DIA ATRASO
                    sLinha = sLinha & "0" 'CÓDIGO DA MULTA
                    sLinha = sLinha & "00000000" 'DATA PARA COBRANÇA DE MULTA
                    sLinha = sLinha & "000000000000000" 'valor da multa
                    sLinha = sLinha & "000000000000000"
                    sLinha = sLinha & "000000000000000"
                    sLinha = sLinha & "000000000000000"
                    ' The 25-character value built from month and registration number goes in
                    ' here.
                    sLinha = sLinha & sNossoNumero
                    sLinha = sLinha & "3"
                    sLinha = sLinha & "00"
                    sLinha = sLinha & "0"
                    sLinha = sLinha & Space(3)
                    sLinha = sLinha & "09"
                    sLinha = sLinha & "0000000000"
                    sLinha = sLinha & Space(1)

                    PrintLine(iFileNum, sLinha)

                    '*******************************


                    iSeqReg = iSeqReg + 1
                    strSeqEspec = "Q"

                    ' Segment Q carries the payer's identification and address, followed by the
                    ' company itself in the guarantor fields.
                    sLinha = sNumCarteira
                    sLinha = sLinha & PreparaCampo(Str(lngSequencial), 0, 4, "0") 'LOTE DE SERVIÇO
                    sLinha = sLinha & "3"
                    sLinha = sLinha & PreparaCampo(Str(iSeqReg), 0, 5, "0")
                    sLinha = sLinha & strSeqEspec 'SEGMENTO
                    sLinha = sLinha & Space(1)
                    sLinha = sLinha & IIf(chkBaixarTitulos.Checked = True, "02", "01")
                    sLinha = sLinha & sTpInscr
                    sLinha = sLinha & scpf_cnpjBenef
                    sLinha = sLinha & RetiraAcentuacao(scnpjcpf)
                    sLinha = sLinha & RetiraAcentuacao(sendcon)
                    sLinha = sLinha & RetiraAcentuacao(sbai)
                    ' The CEP is written as its five-digit part followed by its three-digit
                    ' remainder, which together fill eight positions.
                    sLinha = sLinha & scep
                    sLinha = sLinha & cep_resto
                    sLinha = sLinha & RetiraAcentuacao(scid)
                    sLinha = sLinha & sufc
                    sLinha = sLinha & "2" 'Tipo de inscrição do sacador avalista
                    ' The company's CNPJ is written here in full at width 15, while the headers
                    ' drop its first character.
                    sLinha = sLinha & cpfcnpfEmpresa 'Cpf/cnpj do sacador avalista
                    sLinha = sLinha & RetiraAcentuacao(strEmpNome) 'nome avalista
                    sLinha = sLinha & "000"
                    sLinha = sLinha & Space(20) 'uso exclusivo FEBRABAN
                    sLinha = sLinha & Space(8) 'uso exclusivo FEBRABAN
                    PrintLine(iFileNum, sLinha)


                    iSeqReg = iSeqReg + 1
                    strSeqEspec = "R"

                    ' Segment R fills every discount, interest, fine and payer-information field
                    ' with zeros or spaces, so only the prefix and the movement code change
                    ' between invoices.
                    sLinha = sNumCarteira
                    sLinha = sLinha & PreparaCampo(Str(lngSequencial), 0, 4, "0")
                    sLinha = sLinha & "3"
                    sLinha = sLinha & PreparaCampo(Str(iSeqReg), 0, 5, "0")
                    sLinha = sLinha & strSeqEspec 'SEGMENTO
                    sLinha = sLinha & Space(1)
                    sLinha = sLinha & IIf(chkBaixarTitulos.Checked = True, "02", "01")

                    sLinha = sLinha & "0" 'CÓDIGO DE DESCONTOS
                    sLinha = sLinha & "00000000" 'DATA DE DESCONTO
                    sLinha = sLinha & "000000000000000" 'VALOR PERCENTUAL A SER CONCEDIDO

                    sLinha = sLinha & "0" 'codigo
                    sLinha = sLinha & "00000000" 'data desconto
                    sLinha = sLinha & "000000000000000"

                    sLinha = sLinha & "0"

                    sLinha = sLinha & "00000000"

                    sLinha = sLinha & "000000000000000"

                    'informação do pagador
                    sLinha = sLinha & Space(10)
                    sLinha = sLinha & Space(40)

                    sLinha = sLinha & Space(40)
                    sLinha = sLinha & Space(20)
                    sLinha = sLinha & "00000000"
                    sLinha = sLinha & "000"
                    sLinha = sLinha & "00000"
                    sLinha = sLinha & Space(1)
                    sLinha = sLinha & "000000000000"
                    sLinha = sLinha & Space(1)
                    sLinha = sLinha & Space(1)
                    sLinha = sLinha & "0"
                    sLinha = sLinha & Space(9)
                    PrintLine(iFileNum, sLinha)

                    iSeqReg = iSeqReg + 1
                    strSeqEspec = "S"
                    'Segmento s
                    sLinha = sNumCarteira
                    sLinha = sLinha & PreparaCampo(Str(lngSequencial), 0, 4, "0")
                    sLinha = sLinha & "3"
                    sLinha = sLinha & PreparaCampo(Str(iSeqReg), 0, 5, "0")
                    sLinha = sLinha & strSeqEspec 'SEGMENTO
                    sLinha = sLinha & Space(1)
                    sLinha = sLinha & IIf(chkBaixarTitulos.Checked = True, "02", "01")
                    sLinha = sLinha & "3"
                    sLinha = sLinha & Space(40)
                    sLinha = sLinha & Space(40)
                    sLinha = sLinha & Space(40)
                    sLinha = sLinha & Space(40)
                    sLinha = sLinha & Space(40) 'Uso febraban
                    sLinha = sLinha & Space(22) 'Uso FEBRABAN

                    PrintLine(iFileNum, sLinha)

                    pgb.Value = pgb.Value + 1

                Next

                'TRAILLER DO LOTE
                iSeqReg = iSeqReg + 1
                sLinha = sNumCarteira
                sLinha = sLinha & PreparaCampo(Str(lngSequencial), 0, 4, "0")
                sLinha = sLinha & "5"
                sLinha = sLinha & Space(9)
                ' Each invoice wrote four segments, so the record count is four times the row
                ' count. For example, 3 invoices give 12 records and a title count of 3.
                sLinha = sLinha & PreparaCampo(Str(qreg * 4), 0, 6, "0")
                sLinha = sLinha & PreparaCampo(Str(qreg), 0, 6, "0")
                sLinha = sLinha & PreparaCampo(Str(TotValor), 0, 17, "0")
                sLinha = sLinha & "000000" 'tot cobranca simples
                sLinha = sLinha & "00000000000000000"
                sLinha = sLinha & "000000" 'tot cobranca vinculada
                sLinha = sLinha & "00000000000000000"
                sLinha = sLinha & "000000" 'tot cobranca caucionada
                sLinha = sLinha & "00000000000000000"
                sLinha = sLinha & Space(8)
                sLinha = sLinha & Space(117)
                PrintLine(iFileNum, sLinha)

                'TRAILLER DO ARQUIVO
                iSeqReg = iSeqReg + 1
                ' Lot "9999" and record type "9" mark the file trailer, and "000001" states that
                ' the file holds one lot.
                sLinha = sNumCarteira
                sLinha = sLinha & "9999"
                sLinha = sLinha & "9"
                sLinha = sLinha & Space(9)
                sLinha = sLinha & "000001"
                sLinha = sLinha & PreparaCampo(Str(iSeqReg + 2), 0, 6, "0")
                sLinha = sLinha & "000000"
                sLinha = sLinha & Space(205)
                PrintLine(iFileNum, sLinha)

                ' The file is closed before the message appears, so it is complete by the time the
                ' user is told it exists.
                FileClose(iFileNum)

                'exibe a mensagem após apurar a quantidade de registros
                MsgBox("Processo Concluído! Arquivo gerado: " & Trim(txtDir.Text), MsgBoxStyle.Information, "Mensagem do Sistema")

                If sFiltraBancos <> "N" Then
                    ' The update runs only when filtering by a bank, since iintBanID names that
                    ' bank. Val turns a padded "000123" into 123.
                    strSql = "UPDATE bancos SET sequencialboleto = " & Val(str_SeqTxtF) & " WHERE bancos.ban_id = " & iintBanID
                    entidAtualizaBD.QUERY_NAME = strSql

                    repoAtualizaBD.Execute(entidAtualizaBD)
                    ' The next file gets the next number, as Buscadados would load it.
                    txtSequencial.Text = Val(str_SeqTxtF) + 1
                End If
            Else
                MsgBox("Nao foram encontrados registros para sua seleção", MsgBoxStyle.Information, "Mensagem do Sistema")
                ' The headers were already written, so with no matching rows the file stays on
                ' disk holding only the file header and the lot header.
                FileClose(iFileNum)
            End If

            Cursor = Cursors.Default

        Catch ex As Exception
            Cursor = Cursors.Default
            ' Err.Description reflects the exception caught here. Exit Sub does not skip the
            ' Finally block below.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarArquivoRemessaBoleto", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Try
                ' On the success and empty paths the file is already closed, so any error from
                ' closing again, or from closing before the file was opened, is swallowed.
                FileClose(iFileNum)
            Catch
            End Try
            ' lngSequencial held the lot number 1 here; the sequence shown goes back into it.
            lngSequencial = Val(txtSequencial.Text)
        End Try

    End Sub

End Class
