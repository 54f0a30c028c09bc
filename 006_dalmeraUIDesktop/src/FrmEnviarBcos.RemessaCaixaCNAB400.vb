' Writes a bank collection remittance file for Caixa (bank 104) as fixed-width text: one header
' line, one detail line per bill returned by a query built from the form's filters, and one
' trailer line. The bill sequence number is read from the bancos row for iintBanID and
' incremented. It is written into the header, and after the file is complete it is saved back only
' when sFiltraBancos is not "N". One file handle from FreeFile is opened before the header and
' closed in the Finally block. The required order is: check the directory, open the file, read the
' sequence, write the header, query, write the details and trailer, close the file, then update
' the sequence.
Imports dalmera.Domain
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.Util
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports dalmera.Facade
Imports GemBox
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FrmEnviarBcos
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Every record is built by joining fields in a fixed order, so changing the order or width of
    ''' any field shifts every later field in the line. The trailer adds up to 400 positions: 1 plus
    ''' 393 plus a six-wide sequence.
    ''' </summary>
    Private Sub GerarArquivoRemessaBoletoCaixaCNAB400()
        ' Counts the checked route items, starting from the default of zero; a count of zero
        ' removes the route filter altogether.
        Dim intQtdSel As Integer
        Dim intPos As Integer
        Dim strWhereRota As String
        Dim strDir As String = String.Empty
        ' Stays 0 until FreeFile runs. An early exit therefore reaches the Finally block with this
        ' value, and the empty Catch there discards anything FileClose raises.
        Dim ArqHandle As Short = 0

        Dim RetWrite As String = String.Empty
        Dim strSqlWher As String = String.Empty
        Dim dtTabSeq As DataTable
        Dim EntidadeAtualizaBco As entidadeAtualizaBancoDados = New entidadeAtualizaBancoDados
        Dim RAtualizaBco As repositorioAtualizaBancoDados = New repositorioAtualizaBancoDados
        Dim PerProc As Double
        Dim RegProc As Integer

        Dim strCodigoRegistro As String = String.Empty
        Dim strCodigoRemessa As String = String.Empty
        Dim strTxtCodVc As String = String.Empty
        Dim strTxtCodre As String = String.Empty
        Dim strCodEmprFat As String = String.Empty
        Dim strMensagemEmprFat As String = String.Empty
        Dim strN_Conv_Ben As String = String.Empty
        Dim strDtAtu As String = String.Empty
        Dim strNomeEmpresa_2 As String = String.Empty
        Dim strIdCorrcao As String = String.Empty
        Dim strNomeBcoRec As String = String.Empty
        Dim strDtGravarQ As String = String.Empty
        Dim strSeqQ As String = String.Empty
        Dim strSeq As String = String.Empty
        Dim strNumeroSequencia As String = String.Empty
        Dim strNumeroRegistroArquivoRemessa As String = String.Empty
        Dim strTipoInscricao As String = String.Empty
        Dim strNumeroInscricao As String = String.Empty
        Dim strCodEmpresaBeneficiaria As String = String.Empty
        Dim strNumeroDocumentoCobranca As String = String.Empty
        Dim strNossoNumero As String = String.Empty
        Dim strNtIF As String = String.Empty
        Dim strMSGTitProt As String = String.Empty
        Dim strNumnf As String = String.Empty
        Dim strNTnossoNum As String = String.Empty
        Dim strTpc_nossoNum As String = String.Empty
        Dim strNtnossoNum2 As String = String.Empty
        Dim strBrancoDetalhe As String = String.Empty
        Dim strNtPerMulta As String = String.Empty
        Dim strZeroDetalhe As String = String.Empty
        Dim strNtNomeSacado As String = String.Empty
        Dim strCodDesconto As String = String.Empty
        Dim strVlrcobr As String = String.Empty
        Dim strNtVlDesconto As String = String.Empty
        Dim strNtPercJuros As String = String.Empty
        Dim strNtDtInicMulta As String = String.Empty
        Dim strbco_cob As String = String.Empty
        Dim strAg_cob As String = String.Empty
        Dim strEmite As String = String.Empty
        Dim strTitPre As String = String.Empty
        Dim strTxtVlrjur As String = String.Empty
        Dim strTitinst As String = String.Empty
        Dim strtexto As String = String.Empty
        Dim strcod_prot As String = String.Empty
        Dim strdt_inv_melhor As String = String.Empty
        Dim strvlr_dev_protesto As String = String.Empty
        Dim stragencia As String = String.Empty
        Dim strTipoEmail As String = String.Empty
        Dim strcpfcnpj As String = String.Empty
        Dim strTCPFCNPJ As String = String.Empty
        Dim strNomeSacado As String = String.Empty
        Dim strEndeSacado As String = String.Empty
        Dim strBairroSacado As String = String.Empty
        Dim strCepSacado As String = String.Empty
        Dim strCidadeSacado As String = String.Empty
        Dim strUFSacado As String = String.Empty
        Dim strNomeCedente As String = String.Empty
        Dim strEndereco As String = String.Empty
        Dim strCidadeCedente As String = String.Empty
        Dim strBairroCedente As String = String.Empty
        Dim strCepCedente As String = String.Empty
        Dim strUFCedente As String = String.Empty
        Dim lngContador As Long = 0
        Dim strRetorno As String = String.Empty
        Dim strDetEnderecoNumnf As String = String.Empty
        Dim strZona As String = String.Empty
        Dim strLivro As String = String.Empty
        Dim strConta As String = String.Empty
        Dim strcdbar As String = String.Empty
        Dim strNtDtJuros As String = String.Empty
        Dim strdigbar As String = String.Empty
        Dim Pos As Integer
        Dim strBranco As String = String.Empty


        Try

            strSqlWher = ""

            ' Leaves before the cursor changes or any file is opened. The Finally block still runs
            ' on this exit.
            If Len(Trim(txtDir.Text)) = 0 Then
                MsgBox("Diretório de destino não foi informado!", MsgBoxStyle.Information, "Mensagem do Sistema")
                txtDir.Focus()
                Exit Sub
            End If

            ' The extension is added to whatever path was typed, so "remessa" becomes
            ' "remessa.rem".
            strDir = Trim(txtDir.Text) & ".rem"

            Cursor = System.Windows.Forms.Cursors.WaitCursor

            ArqHandle = FreeFile()

            ' Output mode creates the file, or truncates it if it exists, so a new run replaces a
            ' previous file at the same path.
            FileOpen(ArqHandle, strDir, OpenMode.Output)

            ' sNomeEmpresa is one of the arguments here, and it is read into the header's company
            ' name field.
            sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, scpfCNPF, "")

            ' Reads the last stored bill sequence for the selected bank. The same ban_id is used
            ' by the UPDATE at the end.
            strsql = "SELECT SEQUENCIALBOLETO From bancos Where ban_id =  " & iintBanID
            EntidadeAtualizaBco.QUERY_NAME = strsql  'Atribui o sql à propriedade
            dtTabSeq = RAtualizaBco.Consultar(EntidadeAtualizaBco) 'passa a entidade como parâmetro
            If dtTabSeq.Rows.Count > 0 Then
                lngSequencial = 0
                ' If several rows came back, the last one wins. A null value counts as "1".
                For Each row As DataRow In dtTabSeq.Rows
                    strSeq = IIf(IsDBNull(row("SEQUENCIALBOLETO")) = True, "1", row("SEQUENCIALBOLETO"))
                    lngSequencial = IIf(IsDBNull(row("SEQUENCIALBOLETO")) = True, "1", row("SEQUENCIALBOLETO"))
                Next
            Else
                strSeq = "1"
            End If

            If strSeq = String.Empty Or strSeq = "0" Then
                strSeq = "1"
            End If


            ' The incremented value is the one written to the header and, later, back to bancos.
            ' For example, a stored 41 gives 42 in the header, and 42 is saved.
            lngSequencial = lngSequencial + 1

            '*** Header ***
            strCodigoRegistro = "0" ' Código do Registro
            strCodigoRemessa = "1" ' Código da Remessa
            strTxtCodVc = "       "
            strTxtCodre = "01"
            strCodEmprFat = "COBRANCA"
            strMensagemEmprFat = "4262"
            ' Takes the first seven characters of the configured client number and then removes
            ' hyphens. For example, "12345-6789" gives "12345-6" and then "123456". The detail
            ' lines use the same expression.
            strN_Conv_Ben = Replace(Mid(GetConfig("numero.cliente.banco.sigcb", Nothing, Nothing, ""), 1, 7), "-", "")
            strDtAtu = ""
            strNomeEmpresa_2 = sNomeEmpresa

            strIdCorrcao = "104"
            strNomeBcoRec = "CAIXA ECONOMICA"
            ' VB6 Format reads "mm" after "dd" as month, so this is day, month and two-digit year.
            strDtGravarQ = VB6.Format(Today, "ddmmyy")
            strSeqQ = "007"
            strDtAtu = ""
            strNumeroSequencia = CStr(lngSequencial)
            strNumeroRegistroArquivoRemessa = "000001"
            RetWrite = String.Empty

            RetWrite = strCodigoRegistro ' Código do Registro
            RetWrite = RetWrite & strCodigoRemessa ' Código da Remessa
            RetWrite = RetWrite & strTxtCodVc
            RetWrite = RetWrite & strTxtCodre
            ' PreparaCampo receives the value, a mode flag, a width and a pad character. The
            ' header uses widths 15, 9, 30, 286 and 5 this way.
            RetWrite = RetWrite & PreparaCampo(strCodEmprFat, 1, 15, " ")
            RetWrite = RetWrite & strMensagemEmprFat
            RetWrite = RetWrite & strN_Conv_Ben ' Número do Convênio sem dv
            RetWrite = RetWrite & PreparaCampo(strDtAtu, 1, 9, " ")
            RetWrite = RetWrite & RetiraAcentuacao(PreparaCampo(RemoverCaracterBANCOS(strNomeEmpresa_2, True), 1, 30, " ")) ' Nome da Empresa
            RetWrite = RetWrite & strIdCorrcao ' Código do Banco
            RetWrite = RetWrite & strNomeBcoRec ' Nome do Banco
            RetWrite = RetWrite & strDtGravarQ ' Data da Gravação
            RetWrite = RetWrite & strSeqQ 'Sequencia
            RetWrite = RetWrite & PreparaCampo(strDtAtu, 1, 286, " ") 'Brancos
            RetWrite = RetWrite & PreparaCampo(Str(strNumeroSequencia), 0, 5, "0") ' Número da seqüência
            RetWrite = RetWrite & strNumeroRegistroArquivoRemessa ' registro

            PrintLine(ArqHandle, RetWrite)

            '*** Obter Condição Geral: da Seleção - Filtro ***
            strWhereRota = String.Empty
            ' Builds an IN list from the first four characters of rota for each checked item. For
            ' example, checked "0101" and "0203" give "AND mid(f.rota,1,4) IN ( '0101','0203') ".
            strWhereRota = "AND mid(f.rota,1,4) IN ( "
            For intPos = 0 To Me.lvRota.Items.Count - 1
                If Me.lvRota.Items(intPos).Checked = True Then
                    strWhereRota = strWhereRota & "'" & Me.lvRota.Items(intPos).Text & "',"
                    intQtdSel = intQtdSel + 1
                End If
            Next

            If intQtdSel > 0 Then
                ' Drops the trailing comma left by the loop before closing the list.
                strWhereRota = Microsoft.VisualBasic.Left(strWhereRota, Len(strWhereRota) - 1) & ") "
            Else
                ' With no route checked, a single space replaces the half-built clause, so no
                ' route condition is applied.
                strWhereRota = " "
            End If

            '*** Obter Condição Geral: Zona, Livro e Conta ***
            If Len(Trim(txtZona.Text)) > 0 Then
                ' Backslashes and single quotes are doubled before the text goes between quotes,
                ' so d'agua becomes d''agua inside the literal. Livro and conta below are handled
                ' the same way.
                strWhereRota = strWhereRota & "AND f.zona = '" & Replace(Replace(Me.txtZona.Text, "\", "\\"), "'", "''") & "' "
            End If

            If Len(Trim(txtLivro.Text)) > 0 Then
                strWhereRota = strWhereRota & "AND f.livro = '" & Replace(Replace(Me.txtLivro.Text, "\", "\\"), "'", "''") & "' "
            End If

            If Len(Trim(txtConta.Text)) > 0 Then
                strWhereRota = strWhereRota & "AND f.conta = '" & Replace(Replace(Me.txtConta.Text, "\", "\\"), "'", "''") & "' "
            End If

            '*** Repositorio - Consultar Entidade ***
            strsql = ""
            ' The type is worked out on the text left after removing dots, slashes, hyphens and
            ' backslashes, as the payer type further down is. For example, "123.456.789-01"
            ' leaves 11 digits and gets '01'.
            strsql &= " SELECT CASE WHEN LENGTH(REPLACE(REPLACE(REPLACE(REPLACE(c.cpf_cnpj, '.', ''), '/', ''), '-', ''), '\\', '')) < 14 THEN '01' ELSE '02' END As strTipoInscricao, "
            strsql &= "c.cpf_cnpj As strNumeroInscricao, "
            strsql &= "ub.zona As strZona, "
            strsql &= "ub.livro As strLivro,"
            strsql &= "ub.conta As strConta, "
            strsql &= "f.datavenc As strDataVc, "
            strsql &= "f.datavenc As strDataJuros, "
            strsql &= "f.datavenc As strVencimento, "
            strsql &= "f.valorliq As strValorTituloLiquido, "
            strsql &= "f.valortot As strValorTitulo, "
            strsql &= "f.dataem As strDataEmissaoTitulo, "
            strsql &= "f.datavenc As strDataDesconto, "
            strsql &= "f.numnf As strNumnf, "
            strsql &= "c.cpf_cnpj As strNumeroInscricaoDetalheRemessa, "
            strsql &= "c.nome as strNome, "
            strsql &= " ub.end as strEndereco, "
            strsql &= " ub.bairro as strBairro, "
            strsql &= " ub.cidade as strCidade, "
            strsql &= " ub.cep as strCEP, "
            strsql &= " ub.uf as strUF, "
            strsql &= " e.endereco as strEnderecoEmpresa, "
            strsql &= " e.bairro as strBairroEmpresa, "
            strsql &= " e.municipio as strCidadeEmpresa, "
            strsql &= " e.cep as strCEPEmpresa, "
            strsql &= " e.uf as strUFEmpresa, "
            strsql &= "f.codbarra as codbarra, f.dvcodbarra as dvcodbarra "
            ' The joins and conditions all use the alias f, so strTabela must carry a table name
            ' followed by that alias.
            strsql &= "FROM uc_faturamento ub INNER JOIN " & strTabela & " On(f.unid_id = ub.id) "
            strsql &= "INNER JOIN consum c On(c.consreg = f.cons_id) "
            strsql &= "INNER JOIN bancos b On(ub.banco = b.ban_id) "
            ' Every bill row gets the company address columns, which serve as the payer address
            ' fallback. There is one copy of the bill per row in empresa.
            strsql &= "CROSS JOIN empresa e "

            ' The LeitMensal join is added only for group B on an nftransicao table. The ocorrenc
            ' condition further down uses the same test because it refers to alias l.
            If optB.Checked = True Then
                If InStr(strTabela, "nftransicao") > 0 Then
                    strsql &= " LEFT JOIN LeitMensal L on l.zona = f.zona AND l.Livro = f.Livro AND l.conta = f.conta AND l.cons_id = f.cons_id AND l.unid_id = f.unid_id "
                End If
            End If
            ' Lets every later condition begin with AND, whichever optional parts are present.
            strsql &= " WHERE 1 = 1 "
            strsql &= vbCrLf

            ' In Pix mode the month filter is dropped, and the payment date filter added further
            ' down replaces it.
            If chkPagasPix.Checked = False Then
                strsql &= $"   AND f.mesano = '{Replace(Replace(txtMesAno.Text, "\", "\\"), "'", "''")}'"
                strsql &= vbCrLf
            End If

            strsql &= "   AND f.valorliq > 0 "
            strsql &= vbCrLf
            strsql &= $"   AND f.grupo = '{If(optA.Checked, "A", "B")}' "
            strsql &= vbCrLf
            ' Pix mode selects flgst 'P'. Otherwise only rows whose flgst equals the empty string
            ' are taken.
            strsql &= $"   AND f.flgst = '{If(chkPagasPix.Checked, "P", "")}' "
            strsql &= vbCrLf
            ' The Boolean is interpolated as True or False, which the database reads as boolean
            ' literals. The same checkbox drives both mobile columns.
            strsql &= $"   AND `mobile` = {chkMobile.Checked} "
            strsql &= vbCrLf
            strsql &= $"   AND `mobile_retorno` = {chkMobile.Checked} "
            strsql &= vbCrLf
            strsql &= "   AND IFNULL(c.cpf_cnpj, '') <> '' "
            strsql &= vbCrLf
            strsql &= "   AND b.nrbco = '104' "
            strsql &= vbCrLf

            If optB.Checked = True Then
                If InStr(strTabela, "nftransicao") > 0 Then
                    strsql &= "    AND (l.ocorrenc <> 97 OR f.flgmedfat = 'S')" & vbCrLf
                End If
            End If

            ' The chosen day is formatted to two digits, so "5" becomes "05". An empty selection
            ' skips the condition.
            If VB6.GetItemString(Me.cmbDiaVenc, Me.cmbDiaVenc.SelectedIndex) <> "" Then
                strsql &= $"   AND DAY(f.datavenc) = '{VB6.Format(CStr(VB6.GetItemString(Me.cmbDiaVenc, Me.cmbDiaVenc.SelectedIndex)), "00")}' "
                strsql &= vbCrLf
            End If

            If sFiltraBancos <> "N" Then
                ' The bank id is written as three digits, so 7 becomes "007". The same
                ' sFiltraBancos test also decides whether the sequence is saved.
                strsql &= $"   AND f.banco_fatur = '{VB6.Format(iintBanID, "000")}'"
                strsql &= vbCrLf
            End If

            If chkPagasPix.Checked Then
                strsql &= $"   AND f.datapag = '{dtpDataPagamento.Value.ToString("yyyy-MM-dd")}'"
                strsql &= vbCrLf
                ' Pix mode requires matching rows in both nfpix, with typescope pix, and
                ' arrecadacao_automatica, with tipo L, for the same numnf and mesano.
                strsql &= "   AND EXISTS (SELECT 1 FROM `nfpix` WHERE `numnf` = f.numnf AND `mesano` = f.mesano and typescope = 'pix') "
                strsql &= vbCrLf
                strsql &= "   AND EXISTS (SELECT 1 FROM `arrecadacao_automatica` WHERE `numnf` = f.numnf AND `mesano` = f.mesano and tipo = 'L') "
                strsql &= vbCrLf
            End If

            ' The route, zona, livro and conta conditions are appended last. When no route is
            ' checked they begin after a single space.
            strsql &= strWhereRota

            EntidadeAtualizaBco.QUERY_NAME = strsql  'Atribui o sql à propriedade

            dtTabSeq = RAtualizaBco.Consultar(EntidadeAtualizaBco) 'passa a entidade como parâmetro

            If dtTabSeq.Rows.Count > 0 Then
                ' Starts at 1 for the header and is increased before each detail. With three rows
                ' the details are numbered 2, 3 and 4, and the trailer 5.
                lngContador = 1
                PerProc = 0
                pgb.Value = 0
                pgb.Minimum = 0
                ' The progress bar maximum equals the row count, and each written detail moves the
                ' bar one step.
                pgb.Maximum = dtTabSeq.Rows.Count
                RegProc = dtTabSeq.Rows.Count

                For Each row As DataRow In dtTabSeq.Rows

                    lngContador = lngContador + 1

                    strCodigoRegistro = "1" ' Código do Registro

                    strTipoInscricao = IIf(IsDBNull(row("strTipoInscricao")) = True, "0", row("strTipoInscricao")) ' tipo inscricao

                    strNumeroInscricao = IIf(IsDBNull(row("strNumeroInscricao")) = True, "", row("strNumeroInscricao")) ' numero inscricao
                    ' Removes punctuation so only digits remain. For example, "11.222.333/0001-44"
                    ' becomes "11222333000144" before it is padded to 14 with "0".
                    strNumeroInscricao = Replace(Replace(Replace(Replace(strNumeroInscricao, ".", ""), "/", ""), "-", ""), "\", "")
                    strNumeroInscricao = PreparaCampo(strNumeroInscricao, 0, 14, "0")

                    strCodEmpresaBeneficiaria = "000"

                    strNumeroDocumentoCobranca = Replace(Mid(GetConfig("numero.cliente.banco.sigcb", Nothing, Nothing, ""), 1, 7), "-", "")

                    strNossoNumero = "2"

                    strNtIF = "0"

                    strMSGTitProt = "00"

                    ' dado do sacado
                    strZona = IIf(IsDBNull(row("strZona")) = True, "", row("strZona"))

                    strLivro = IIf(IsDBNull(row("strLivro")) = True, "", row("strLivro"))

                    strConta = IIf(IsDBNull(row("strConta")) = True, "", row("strConta"))

                    strNumnf = IIf(IsDBNull(row("strNumnf")) = True, "", row("strNumnf"))
                    strDetEnderecoNumnf = strNumnf

                    ' The query aliases datavenc as strDataVc, strDataJuros and strVencimento.
                    ' Because of that, this field and the ones at 367 and 380 all carry the due
                    ' date, whatever their names say.
                    strNtDtJuros = VB6.Format(IIf(IsDBNull(row("strDataVc")) = True, "000000", row("strDataVc")), "ddMMyy")
                    strNtDtJuros = PreparaCampo(strNtDtJuros, 0, 6, "0")

                    ' The zero prefix has 25 minus the bill number's length characters. A
                    ' five-character numnf gets a 20-character prefix, making a 25-character
                    ' document number.
                    Pos = 25 - Len(strDetEnderecoNumnf)
                    strNumnf = PreparaCampo("", 1, Pos, "0") & Trim(strDetEnderecoNumnf)

                    strdigbar = IIf(IsDBNull(row("dvcodbarra")) = True, "", row("dvcodbarra"))
                    strcdbar = IIf(IsDBNull(row("codbarra")) = True, "", row("codbarra"))

                    ' Takes the seven characters starting at position 24 of the stored barcode. If
                    ' the barcode is shorter than 24 characters, Mid gives an empty string. The
                    ' "14" is prefixed to the value padded to 15.
                    strNTnossoNum = Mid(strcdbar, 24, 7)
                    strNTnossoNum = "14" & PreparaCampo(strNTnossoNum, 0, 15, "0")

                    strTpc_nossoNum = Space(2)

                    strNtnossoNum2 = "1"

                    strBrancoDetalhe = Space(1)

                    strNtPerMulta = VB6.Format(IIf(IsDBNull(row("strDataJuros")) = True, "000000", row("strDataJuros")), "ddMMyy")

                    strZeroDetalhe = "0"

                    strNtNomeSacado = Space(22)

                    strCodDesconto = "01"

                    strVlrcobr = "01"

                    ' The same bill number goes into a 10-wide slot here. A five-character numnf
                    ' gets five leading zeros.
                    Pos = 10 - Len(strDetEnderecoNumnf)
                    strNtVlDesconto = PreparaCampo("", 1, Pos, "0") & Trim(strDetEnderecoNumnf)

                    strNtPercJuros = VB6.Format(IIf(IsDBNull(row("strVencimento")) = True, "000000", row("strVencimento")), "ddMMyy")

                    ' Despite its name, this field holds the net bill value (valorliq), padded to
                    ' 13 with "0". A null value becomes 0.
                    strNtDtInicMulta = PreparaCampo(IIf(IsDBNull(row("strValorTituloLiquido")) = True, 0, row("strValorTituloLiquido")), 0, 13, "0")

                    strbco_cob = "104"

                    strAg_cob = "00000"

                    ' The code is "01" only when the company sigla equals that one literal. Every
                    ' other company gets "18".
                    strEmite = IIf(gstrEmpresa_Sigla = "PRIBENIA", "01", "18")

                    strTitPre = "A"

                    ' Despite its name, this field holds the bill's issue date (dataem) as ddMMyy.
                    strTxtVlrjur = VB6.Format(IIf(IsDBNull(row("strDataEmissaoTitulo")) = True, "000000", row("strDataEmissaoTitulo")), "ddMMyy")

                    strTitinst = "02"

                    strtexto = "00"

                    strcod_prot = "0000000000000"

                    strdt_inv_melhor = "000000"

                    strvlr_dev_protesto = "0000000000000"

                    stragencia = "0000000000000"

                    strTipoEmail = "0000000000000"

                    strTCPFCNPJ = IIf(IsDBNull(row("strNumeroInscricaoDetalheRemessa")) = True, "", row("strNumeroInscricaoDetalheRemessa"))
                    strTCPFCNPJ = Replace(Replace(Replace(Replace(strTCPFCNPJ, ".", ""), "/", ""), "-", ""), "\", "")   'cnpj/cpf
                    ' Uses the same rule as the SQL type column: fewer than 14 digits gives "01"
                    ' and otherwise "02". An 11-digit CPF gives "01".
                    strcpfcnpj = IIf(Len(strTCPFCNPJ) < 14, "01", "02")     'cpf/cnpj
                    strTCPFCNPJ = PreparaCampo(strTCPFCNPJ, 0, 14, "0")

                    strNomeSacado = IIf(IsDBNull(row("strNome")) = True, "", row("strNome"))
                    strNomeSacado = PreparaCampo(Mid(RemoverCaracterBANCOS(strNomeSacado, True), 1, 40), 1, 40, " ") ' Nome Sacado

                    strEndeSacado = IIf(IsDBNull(row("strEndereco")) = True, "", row("strEndereco"))

                    strBairroSacado = IIf(IsDBNull(row("strBairro")) = True, "", row("strBairro"))

                    strCepSacado = IIf(IsDBNull(row("strCEP")) = True, "", row("strCEP"))

                    strCidadeSacado = IIf(IsDBNull(row("strCidade")) = True, "", row("strCidade"))

                    strUFSacado = IIf(IsDBNull(row("strUF")) = True, "", row("strUF"))

                    ' If any one of the five payer address parts is empty, all five are replaced
                    ' with the company's, so the address is never a mix of the two.
                    If strEndeSacado = "" Or strCepSacado = "" Or strCidadeSacado = "" Or strBairroSacado = "" Or strUFSacado = "" Then
                        strEndeSacado = IIf(IsDBNull(row("strEnderecoEmpresa")) = True, "", row("strEnderecoEmpresa"))
                        strCepSacado = IIf(IsDBNull(row("strCEPEmpresa")) = True, "", row("strCEPEmpresa"))
                        strCidadeSacado = IIf(IsDBNull(row("strCidadeEmpresa")) = True, "", row("strCidadeEmpresa"))
                        strBairroSacado = IIf(IsDBNull(row("strBairroEmpresa")) = True, "", row("strBairroEmpresa"))
                        strUFSacado = IIf(IsDBNull(row("strUFEmpresa")) = True, "", row("strUFEmpresa"))
                    End If

                    ' Mid first cuts the text to 40 characters, then PreparaCampo fills the
                    ' 40-wide slot with spaces. Bairro and cidade use widths 12 and 15 the same
                    ' way.
                    strEndeSacado = PreparaCampo(Mid(RemoverCaracterBANCOS(strEndeSacado, True), 1, 40), 1, 40, " ") ' Endereco Sacado

                    strBairroSacado = PreparaCampo(Mid(RemoverCaracterBANCOS(strBairroSacado, True), 1, 12), 1, 12, " ") ' Bairro Sacado

                    strCepSacado = Replace(Replace(Trim(strCepSacado), "-", ""), ".", "") ' Cep Sacado
                    ' The "00000000" placeholder for an empty CEP is caught by the ElseIf below,
                    ' so an empty CEP also ends up as the company CEP.
                    If strCepSacado = String.Empty Then
                        strCepSacado = "00000000"
                    End If

                    ' A CEP with fewer than eight characters after the cleanup falls back to the
                    ' company CEP. For example, "12.345-6" cleans to "123456" and is replaced.
                    If Len(Trim(strCepSacado)) < 8 Then
                        strCepSacado = IIf(IsDBNull(row("strCEPEmpresa")) = True, "", row("strCEPEmpresa"))
                        strCepSacado = Replace(Replace(strCepSacado, ".", ""), "-", "")
                    ElseIf strCepSacado = "00000000" Then
                        strCepSacado = IIf(IsDBNull(row("strCEPEmpresa")) = True, "", row("strCEPEmpresa"))
                        strCepSacado = Replace(Replace(strCepSacado, ".", ""), "-", "")
                    End If

                    strCidadeSacado = PreparaCampo(Mid(RemoverCaracterBANCOS(strCidadeSacado, True), 1, 15), 1, 15, " ") ' Cidade Sacado
                    strUFSacado = PreparaCampo(Mid(strUFSacado, 1, 2), 1, 2, " ") ' UF Sacado

                    ' The fields from here to the sequence are fixed values written after the
                    ' payer block. Their names do not describe what they hold.
                    strNomeCedente = "000000"

                    strEndereco = "0000000000"

                    strCidadeCedente = Space(22)

                    strBairroCedente = "00"

                    strCepCedente = "99"

                    strUFCedente = "1"

                    ' The running counter goes into six positions, so the first detail carries
                    ' "000002".
                    strRetorno = PreparaCampo(CStr(lngContador), 0, 6, "0") ' Número da seqüência

                    '*** Gravar Detalhe no Arquivo Remessa ***
                    RetWrite = String.Empty

                    RetWrite = strCodigoRegistro ' Código do Registro
                    RetWrite = RetWrite & strTipoInscricao ' tipo inscricao
                    RetWrite = RetWrite & strNumeroInscricao ' numero inscricao
                    RetWrite = RetWrite & strCodEmpresaBeneficiaria
                    RetWrite = RetWrite & strNumeroDocumentoCobranca
                    RetWrite = RetWrite & strNossoNumero
                    RetWrite = RetWrite & strNtIF
                    RetWrite = RetWrite & strMSGTitProt
                    RetWrite = RetWrite & strNumnf ' número do documento
                    RetWrite = RetWrite & strNTnossoNum ' nosso número
                    RetWrite = RetWrite & strTpc_nossoNum
                    RetWrite = RetWrite & strNtnossoNum2
                    RetWrite = RetWrite & strBrancoDetalhe
                    RetWrite = RetWrite & strNtPerMulta
                    RetWrite = RetWrite & strZeroDetalhe
                    RetWrite = RetWrite & strNtNomeSacado
                    RetWrite = RetWrite & strCodDesconto
                    RetWrite = RetWrite & strVlrcobr
                    RetWrite = RetWrite & strNtVlDesconto
                    RetWrite = RetWrite & strNtPercJuros ' vencimento
                    RetWrite = RetWrite & strNtDtInicMulta ' valor do título
                    RetWrite = RetWrite & strbco_cob
                    RetWrite = RetWrite & strAg_cob
                    RetWrite = RetWrite & strEmite
                    RetWrite = RetWrite & strTitPre
                    RetWrite = RetWrite & strTxtVlrjur ' data de emissão
                    RetWrite = RetWrite & strTitinst
                    RetWrite = RetWrite & strtexto
                    RetWrite = RetWrite & strcod_prot
                    RetWrite = RetWrite & strdt_inv_melhor
                    RetWrite = RetWrite & strvlr_dev_protesto
                    RetWrite = RetWrite & stragencia
                    RetWrite = RetWrite & strTipoEmail
                    RetWrite = RetWrite & strcpfcnpj ' tipo de inscrição do sacado
                    RetWrite = RetWrite & strTCPFCNPJ ' cpf/cnpj do sacado
                    ' Accents are removed from the text fields only here, after they were cut to
                    ' width.
                    RetWrite = RetWrite & RetiraAcentuacao(strNomeSacado)
                    RetWrite = RetWrite & RetiraAcentuacao(strEndeSacado)
                    RetWrite = RetWrite & RetiraAcentuacao(strBairroSacado)
                    RetWrite = RetWrite & strCepSacado
                    RetWrite = RetWrite & RetiraAcentuacao(strCidadeSacado)
                    RetWrite = RetWrite & strUFSacado
                    RetWrite = RetWrite & strNomeCedente
                    RetWrite = RetWrite & strEndereco
                    RetWrite = RetWrite & strCidadeCedente
                    RetWrite = RetWrite & strBairroCedente
                    RetWrite = RetWrite & strCepCedente
                    RetWrite = RetWrite & strUFCedente
                    RetWrite = RetWrite & strRetorno

                    ' PrintLine ends each record with a line terminator, so the file has one
                    ' record per line.
                    PrintLine(ArqHandle, RetWrite)

                    '*** Atualiza Barra de Progresso ***
                    pgb.Value = pgb.Value + 1

                Next

                '*** Trailer ***
                strCodigoRegistro = "9"
                strBranco = Space(393)
                ' The trailer number is one past the last detail. With three details it is
                ' "000005".
                strRetorno = PreparaCampo(CStr(lngContador + 1), 0, 6, "0")
                RetWrite = String.Empty

                RetWrite = strCodigoRegistro
                RetWrite = RetWrite & strBranco
                RetWrite = RetWrite & strRetorno

                PrintLine(ArqHandle, RetWrite)

                ' The file is closed before the sequence update. If the UPDATE fails, the file is
                ' already complete and the Catch reports the error.
                FileClose(ArqHandle)

                MsgBox("Processo Concluído! Arquivo gerado: " & Trim(strDir), MsgBoxStyle.Information, "Mensagem do Sistema")

                '*** Atualizar BD com Nro Sequencial de Boletos ***
                If sFiltraBancos <> "N" Then
                    ' When sFiltraBancos is "N", nothing is saved, so the next run reads the same
                    ' stored value and repeats the header sequence.
                    strsql = "UPDATE bancos SET sequencialboleto = " & lngSequencial & " WHERE bancos.ban_id = " & iintBanID

                    'Atribui o sql à propriedade
                    EntidadeAtualizaBco.QUERY_NAME = strsql
                    'passa a entidade como parâmetro
                    RAtualizaBco.Execute(EntidadeAtualizaBco)

                End If

            Else

                ' When no rows match, the file already holds the header line and is closed as it
                ' stands. The sequence is not saved.
                MsgBox("Nao foram encontrados registros para sua seleção", MsgBoxStyle.Information, "Mensagem do Sistema")

                FileClose(ArqHandle)

            End If

            ' Reached only when no exception occurs; the Catch resets the cursor itself.
            Cursor = System.Windows.Forms.Cursors.Default
        Catch exp As Exception
            ' Err.Description is filled from the caught exception, so the dialog shows the message
            ' of whatever failed in the Try block.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarArquivoRemessaBoletoCaixaCNAB400" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Finally
            ' Runs on every exit path, including after the file was already closed. Any exception
            ' from this second FileClose is discarded.
            Try
                FileClose(ArqHandle)
            Catch
            End Try
        End Try
    End Sub

End Class
