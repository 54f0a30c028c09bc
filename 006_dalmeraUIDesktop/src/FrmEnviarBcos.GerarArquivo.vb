' Builds a fixed-width debit remittance file ending in ".rem" for one bank: a header record
' starting with "A", one "E" detail record per billing row returned by a query built from the
' form's filters, and a "Z" trailer holding the record count and the total in cents. How each
' field is laid out depends on the company sigla in gstrEmpresa_Sigla and on the bank code in
' strNrBco. The form-level values strConvenio, strNrBco and strNmBco are rewritten in place while
' the header is built, and strTabela, iintBanID and lngSequencial feed the query and header. After
' a file is written with at least one detail, lngSequencial is incremented, saved to the bancos
' table and pushed into the file name controls, so the next run uses the next sequence number.
Imports System.ComponentModel
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports CrystalDecisions.Shared


Imports GemBox.Spreadsheet
Imports System.Drawing
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FrmEnviarBcos
    Inherits System.Windows.Forms.Form


#Region "GERAR ARQUIVO "
    ' GERAR ARQUIVO DE ENVIO
    Private Sub GerarArquivo()
        Dim intArquivo As Short
        Dim aux_Nr As Integer
        Dim i As Integer
        Dim strFiltroRota As String
        Dim strDir As String
        Dim strEmpresa As String
        Dim strNumInscr As String
        Dim intSeq As Short
        Dim strAgencia As String
        Dim strDtVenc As String
        Dim strValor As String
        Dim strDebito As String
        Dim strInfo As String
        Dim strNomeContrato As String
        Dim strNome As String
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim strNossoNro As String
        Dim strNumNF As Double
        Dim strPagAuto As String
        Dim strTpLeit As String
        Dim strTpInscr As String
        Dim rsExport As DataTable
        Dim intCont As Integer
        Dim dblTotValor As Double
        Dim strMensimp As String
        Dim strNumSeq As String
        Dim intTamReg As Integer
        Dim entidade As New entidadeAtualizaBancoDados
        Dim repositorio As New repositorioAtualizaBancoDados

        Try
            strMensimp = ""

            ' A blank destination stops the run here. The Finally block still runs, but no file
            ' number has been opened yet.
            If Len(Trim(txtDir.Text)) = 0 Then
                MsgBox("Arquivo de destino não foi informado!", MsgBoxStyle.Information, "Mensagem do Sistema")
                txtDir.Focus()
                Exit Sub
            End If

            strDir = Trim(txtDir.Text)
            ' The check is case-sensitive. A path ending in ".REM" still gets ".rem" added, giving
            ' "x.REM.rem".
            If Not strDir.EndsWith(".rem") Then strDir = strDir + ".rem"

            Me.Cursor = Cursors.WaitCursor

            'Gerar Header do Arquivo
            intArquivo = FreeFile()
            ' Output mode creates the file or truncates an existing one. Every record below is
            ' appended with PrintLine to this one file number.
            FileOpen(intArquivo, strDir, OpenMode.Output)

            ' retira todos dados do Totalizador 
            dblTotValor = 0
            ' intSeq counts every record written, header included, so it starts at 1. intCont
            ' counts only detail records.
            intSeq = 1
            intCont = 0

            'Gerar Header do lote/arquivo
            strTpLeit = "A"
            ' The company sigla is cut to 20 characters and passed to PreparaCampo with width 20
            ' and a space fill, which gives the header a fixed-width company field.
            strEmpresa = PreencheCampo(Mid(gstrEmpresa_Sigla, 1, 20), 20, " ", "D")
            ' The header carries today's date. strDtVenc is reused later for each row's due date,
            ' so this value only reaches the header.
            strDtVenc = VB6.Format(Today, "yyyymmdd")

            ' For bank code "104", only the first 6 characters of the stored convenio are kept
            ' before the fixed suffix is added. Because the cut happens first, running again on
            ' the already-changed field gives the same result.
            If strNrBco = "104" Then
                'Se o banco é CaIXA, o convenio trata-se do Código do Cedente
                strConvenio = Mid(strConvenio, 1, 6)

                strConvenio = Trim(strConvenio) & "110001"  '        1.10.000.1-21
                strConvenio = PreparaCampo(strConvenio, 1, 20, " ")

            Else
                strConvenio = PreparaCampo(strConvenio, 1, 20, " ")
            End If

            ' strNrBco is overwritten with its padded form. Every later comparison in this method
            ' therefore sees the 3-character value, such as "104", and so does any other code that
            ' reads this field afterwards.
            strNrBco = PreparaCampo(strNrBco, 0, 3, "0")
            ' The test uses strNrBco after padding, so for bank "104" the bank name is replaced by
            ' the fixed text whatever strNmBco held before.
            strNmBco = PreparaCampo(IIf(Trim(strNrBco) = "104", "CAIXA", strNmBco), 1, 20, " ")

            'prepara numero sequencial do registro
            strNumSeq = PreparaCampo(CStr(lngSequencial), 0, 6, "0")

            ' Header fields are written in this order: record type, the literal "1", convenio
            ' (20), company (20), bank code (3), bank name (20), date (8) and sequence number (6).
            ' That comes to 79 characters before the bank-specific tail.
            strInfo = strTpLeit
            strInfo = strInfo & "1"
            strInfo = strInfo & strConvenio
            strInfo = strInfo & strEmpresa
            strInfo = strInfo & strNrBco
            strInfo = strInfo & strNmBco
            strInfo = strInfo & strDtVenc
            strInfo = strInfo & strNumSeq

            ' For these two siglas with bank "104", the tail is 2+17+16+1+1+27+6+1 = 71
            ' characters. With any other bank it is 2+17+52 = 71. Either way the header is 150
            ' characters.
            If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "NORSAVEL" Then
                If strNrBco = "104" Then
                    strInfo = strInfo & "04"
                    strInfo = strInfo & "DEBITO AUTOMATICO"
                    'producao
                    If gstrEmpresa_Sigla = "PRITAVEX" Then
                        strInfo = strInfo & "4270003000002830"
                    Else
                        strInfo = strInfo & "0426003000000079"
                    End If

                    strInfo = strInfo & "P"
                    strInfo = strInfo & "P"
                    strInfo = strInfo & New String(" ", 27)
                    strInfo = strInfo & "000000"
                    strInfo = strInfo & New String(" ", 1)
                Else
                    strInfo = strInfo & "04"
                    strInfo = strInfo & "DEBITO AUTOMATICO"
                    strInfo = strInfo & New String(" ", 52)
                End If

            Else
                ' On the path for the other siglas, bank 748 gets service code "05" and a filler
                ' one space shorter. Its header is 79+2+17+51 = 149 characters, which matches its
                ' 149-character detail and trailer records.
                If strNrBco = 748 Then
                    strInfo = strInfo & "05" ' tipo lançamento 04-DEBITO CONTA, 05-PAG TITULOS
                Else
                    strInfo = strInfo & "04" ' tipo lançamento 04-DEBITO CONTA, 05-PAG TITULOS
                End If

                strInfo = strInfo & "DEBITO AUTOMATICO"

                If strNrBco = 748 Then
                    strInfo = strInfo & New String(" ", 51)
                Else
                    strInfo = strInfo & New String(" ", 52)
                End If

            End If

            ' The header is written before the query runs. If no rows are found, the file keeps
            ' only this header and is closed by the Finally block.
            PrintLine(intArquivo, strInfo)

            'separar as rotas selecionadas em select
            strFiltroRota = strFiltroRota & "    AND mid(f.rota,1,4) IN ( "
            ' Each checked route becomes a quoted literal with backslashes doubled and single
            ' quotes doubled. For example, checking "0101" and "0102" builds "AND mid(f.rota,1,4)
            ' IN ( '0101','0102',".
            For i = 0 To lvRota.Items.Count - 1
                If lvRota.Items(i).Checked Then
                    strFiltroRota = strFiltroRota & "'" & Replace(Replace(lvRota.Items(i).Text, "\", "\\"), "'", "''") & "',"
                    aux_Nr = aux_Nr + 1
                End If
            Next
            ' The trailing comma is cut and the list is closed, giving "IN ( '0101','0102') ".
            ' With nothing checked, the IN clause is dropped completely and every route is
            ' selected.
            If aux_Nr > 0 Then
                strFiltroRota = Microsoft.VisualBasic.Left(strFiltroRota, Len(strFiltroRota) - 1) & ") "
            Else
                strFiltroRota = " "
            End If

            'Verificar se existe alguma zona informada
            If Len(Trim(txtZona.Text)) > 0 Then
                ' The zone, book and account filters are added only when the box holds something
                ' other than spaces. The untrimmed text is what gets compared.
                strFiltroRota = strFiltroRota & "  AND f.zona = '" & Replace(Replace(txtZona.Text, "\", "\\"), "'", "''") & "' "
            End If

            'Verificar se existe algum livro informado
            If Len(Trim(txtLivro.Text)) > 0 Then
                strFiltroRota = strFiltroRota & "  AND f.livro = '" & Replace(Replace(txtLivro.Text, "\", "\\"), "'", "''") & "' "
            End If

            'Verificar se existe alguma conta informada
            If Len(Trim(txtConta.Text)) > 0 Then
                strFiltroRota = strFiltroRota & "  AND f.conta = '" & Replace(Replace(txtConta.Text, "\", "\\"), "'", "''") & "' "
            End If

            strsql = "SELECT ub.`cpf_cnpj`, ub.zona, ub.livro, ub.conta, ub.agenc, ub.cc, ub.nome, f.datavenc, f.valorliq, f.valortot, f.unid_id, f.cons_id, f.numnf, ub.flg_aviso_debito "
            ' strTabela is concatenated directly after JOIN, and every condition refers to alias
            ' f. The table text must therefore include that alias.
            strsql = strsql & "FROM uc_faturamento ub INNER JOIN " & strTabela & " On(f.unid_id = ub.id) "
            'quando é mensal, usar o leitmensal como base mas quando for fatPer, nao usar o leitmensal 
            If optB.Checked Then
                ' The LeitMensal join is added only for group B on a table name containing
                ' "nftransicao". The filter on l.ocorrenc further down uses exactly the same test,
                ' so alias l never appears without its join.
                If InStr(strTabela, "nftransicao") > 0 Then
                    strsql = strsql & " LEFT JOIN LeitMensal L on(l.zona = f.zona AND l.Livro = f.Livro AND l.conta = f.conta AND l.cons_id = f.cons_id AND l.unid_id = f.unid_id) "
                End If
            End If
            ' The condition "1=1" lets every later filter start with AND, whichever filters are
            ' present.
            strsql = strsql & "  WHERE 1=1 "
            strsql = strsql & "    AND f.mesano = '" & Replace(Replace(txtMesAno.Text, "\", "\\"), "'", "''") & "'"
            ' Rows are limited to the chosen month/year and to the selected bank ID, formatted as
            ' three digits. Only rows with an empty flgst and a positive net value are selected.
            strsql = strsql & "    AND f.banarrec = " & VB6.Format(iintBanID, "000")
            strsql = strsql & "    AND f.flgst = '' "
            strsql = strsql & "    AND f.valorliq > 0 "

            'validar se houve filtro por dia de vencimento 
            If VB6.GetItemString(cmbDiaVenc, cmbDiaVenc.SelectedIndex) <> "" Then
                ' A chosen due day is compared in two-digit form. Picking 5, for example, produces
                ' DAY(f.datavenc) = "05".
                strsql = strsql & "  AND DAY(f.datavenc) = """ & VB6.Format(VB6.GetItemString(cmbDiaVenc, cmbDiaVenc.SelectedIndex), "00") & """ "
            End If

            If optA.Checked Then
                strsql = strsql & "  AND f.grupo = 'A' "
            ElseIf optB.Checked Then
                strsql = strsql & "  AND f.grupo = 'B' "
            End If

            If optB.Checked Then
                If InStr(strTabela, "nftransicao") > 0 Then
                    strsql = strsql & " AND (l.ocorrenc <> 97 OR f.flgmedfat = 'S')"
                End If
            End If

            ' Both mobile flags must match the checkbox. Rows where the two flags differ are never
            ' exported, whichever way the box is set.
            If chkMobile.Checked Then
                strsql = strsql & " AND `mobile` = true AND `mobile_retorno` = true "
            Else
                strsql = strsql & " AND `mobile` = false AND `mobile_retorno` = false "
            End If

            strsql = strsql & strFiltroRota

            entidade.QUERY_NAME = strsql
            ' The route, zone, book and account filters are appended last, after every other
            ' condition.
            rsExport = repositorio.Consultar(entidade)

            If rsExport.Rows.Count > 0 Then

                pgb.Value = 0
                pgb.Minimum = 0
                ' The progress bar runs from 0 to the number of rows and moves one step per detail
                ' written.
                pgb.Maximum = rsExport.Rows.Count

                For Each drResultado As DataRow In rsExport.Rows
                    intSeq = intSeq + 1
                    intCont = intCont + 1

                    ' A NULL in any column is replaced by a default. For example, a NULL zone
                    ' becomes "000", a NULL book "00", a NULL account "000000" and a NULL NF
                    ' number 0.
                    strNumInscr = IIf(IsDBNull(drResultado.Item("cpf_cnpj")), "", drResultado.Item("cpf_cnpj"))
                    strZona = IIf(IsDBNull(drResultado.Item("Zona")), "000", drResultado.Item("Zona"))
                    strLivro = IIf(IsDBNull(drResultado.Item("Livro")), "00", drResultado.Item("Livro"))
                    strConta = IIf(IsDBNull(drResultado.Item("Conta")), "000000", drResultado.Item("Conta"))
                    strNomeContrato = IIf(IsDBNull(drResultado.Item("nome")), "", drResultado.Item("nome"))
                    strNumNF = IIf(IsDBNull(drResultado.Item("numNf")), 0, drResultado.Item("numNf"))
                    strPagAuto = IIf(IsDBNull(drResultado.Item("flg_aviso_debito")), "N", drResultado.Item("flg_aviso_debito"))

                    ' Units flagged "S" are collected as zone.book.account with zero padding and a
                    ' trailing comma. For example, zone 7, book 3, account 45 gives
                    ' "007.03.000045,". The list is shown to the user once the file is finished.
                    If strPagAuto = "S" Then
                        strMensimp = strMensimp & Microsoft.VisualBasic.Right("000" & Trim(strZona), 3) & "." & Microsoft.VisualBasic.Right("00" & Trim(strLivro), 2) & "." & Microsoft.VisualBasic.Right("000000" & Trim(strConta), 6) & ","
                    End If

                    'cada empresa monta uma identificação da fatura no detalhe
                    If gstrEmpresa_Sigla = "PELTANIX" Then
                        'Layout da peltanix de identificação da fatura
                        '2-Ano
                        '2-Mês
                        '6-Zona
                        '2-Livro
                        '6-Unidades
                        strNossoNro = VB6.Format(strZona, "000") & VB6.Format(strLivro, "00") & VB6.Format(strConta, "000000")
                        ' The 11 digits from zone+book+account are widened to 18 digits and
                        ' followed by 7 spaces, for a 25-character field. For example,
                        ' 012+03+000456 gives "000000001203000456" plus 7 spaces.
                        strNossoNro = VB6.Format(Trim(strNossoNro), "000000000000000000") & New String(" ", 7)
                    ElseIf gstrEmpresa_Sigla = "MELVODEX" Then
                        ' For this sigla the zone is left out: 10 zeros, 2 digits of book, 6
                        ' digits of account and 7 spaces, 25 characters in all.
                        strNossoNro = "0000000000" & VB6.Format(strLivro, "00") & VB6.Format(strConta, "000000") & New String(" ", 7)
                    ElseIf gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "NORSAVEL" Then
                        If strNrBco = "756" Or strNrBco = "356" Or strNrBco = "237" Or strNrBco = "748" Or strNrBco = "001" Then
                            strNossoNro = VB6.Format(strZona, "000") & VB6.Format(strLivro, "00") & VB6.Format(strConta, "0000")
                            If gstrEmpresa_Sigla = "NORSAVEL" Then
                                strNossoNro = VB6.Format(strZona, "000") & VB6.Format(strLivro, "00") & VB6.Format(strConta, "000000")
                                ' For this sigla: 7 zeros, 11 digits and 7 spaces make 25
                                ' characters. The other sigla uses a 4-digit account (9 digits)
                                ' plus 16 spaces, which is also 25.
                                strNossoNro = New String("0", 7) & strNossoNro & New String(" ", 7)
                            Else
                                strNossoNro = strNossoNro & New String(" ", 16)
                            End If
                            'bradesco-227
                        ElseIf strNrBco = "027" Then
                            strNossoNro = VB6.Format(strZona, "000") & VB6.Format(strLivro, "00") & VB6.Format(strConta, "0000")
                            ' Zone, book and a 4-digit account (9 digits in all) are widened to 25
                            ' digits with leading zeros.
                            strNossoNro = VB6.Format(Trim(strNossoNro), "0000000000000000000000000")
                        ElseIf strNrBco = "104" Then
                            '2-Ano
                            '2-Mês
                            '6-Zona
                            '2-Livro
                            '6-Unidades
                            strNossoNro = VB6.Format(strZona, "000") & VB6.Format(strLivro, "00") & VB6.Format(strConta, "0000")

                            If gstrEmpresa_Sigla = "NORSAVEL" Then
                                strNossoNro = VB6.Format(strZona, "000") & VB6.Format(strLivro, "00") & VB6.Format(strConta, "000000")
                            End If

                            ' PadLeft fills with "0" up to 25 characters. Here the account uses 4
                            ' digits, or 6 digits for the second sigla in the test.
                            strNossoNro = strNossoNro.PadLeft(25, "0"c)
                        ElseIf strNrBco = "033" Then
                            strNossoNro = "0000000000" & VB6.Format(strLivro, "00") & VB6.Format(strConta, "000000") & New String(" ", 7)
                        End If

                    Else
                        'qdo for bradesco-sem acertos na ordem zona, livro, conta
                        If strNrBco = "027" Then
                            strNossoNro = VB6.Format(strZona, "000") & VB6.Format(strLivro, "00") & VB6.Format(strConta, "000000")
                            strNossoNro = VB6.Format(Trim(strNossoNro), "0000000000000000000000000")
                            'SICOOB
                        ElseIf strNrBco = "237" Then
                            strNossoNro = VB6.Format(strZona, "000") & VB6.Format(strLivro, "00") & VB6.Format(strConta, "000000")
                            strNossoNro = strNossoNro & New String(" ", 14)
                            'CAIXA
                        ElseIf strNrBco = "104" Then
                            strNossoNro = VB6.Format(strZona, "000") & VB6.Format(strLivro, "00") & VB6.Format(strConta, "000000")
                            ' 14 zeros followed by the 11 digits of zone, book and account give 25
                            ' characters. Other bank codes on this path use the same 11 digits
                            ' followed by 14 spaces.
                            strNossoNro = New String("0", 14) & Trim(strNossoNro)
                        ElseIf strNrBco = "756" Then
                            ' Only the last 6 characters of the account are used before
                            ' formatting, so longer account strings are cut from the left.
                            strNossoNro = VB6.Format(strZona, "000") & VB6.Format(strLivro, "00") & VB6.Format(Microsoft.VisualBasic.Right(strConta, 6), "000000")
                            strNossoNro = strNossoNro & New String(" ", 14)
                        ElseIf strNrBco = "748" Then
                            strNossoNro = VB6.Format(strZona, "000") & VB6.Format(strLivro, "00") & VB6.Format(Microsoft.VisualBasic.Right(strConta, 6), "000000")
                            strNossoNro = strNossoNro & New String(" ", 14)
                        ElseIf strNrBco = "001" Then
                            strNossoNro = VB6.Format(strZona, "000") & VB6.Format(strLivro, "00") & VB6.Format(Microsoft.VisualBasic.Right(strConta, 6), "000000")
                            strNossoNro = strNossoNro & New String(" ", 14)
                        ElseIf strNrBco = "356" Then
                            strNossoNro = VB6.Format(strZona, "000") & VB6.Format(strLivro, "00") & VB6.Format(Microsoft.VisualBasic.Right(strConta, 6), "000000")
                            strNossoNro = strNossoNro & New String(" ", 14)
                        ElseIf strNrBco = "033" Then
                            strNossoNro = "0000000000" & VB6.Format(strLivro, "00") & VB6.Format(strConta, "000000") & New String(" ", 7)
                        End If
                    End If

                    'iniciar layout do arquivo de detalhe
                    If gstrEmpresa_Sigla = "PELTANIX" Then
                        If strNrBco = "001" Then
                            ' For this sigla with bank "001", the agency is sent as four spaces.
                            ' Everywhere else a NULL agency becomes "0000" and is passed to
                            ' PreparaCampo with width 4.
                            strAgencia = "    "
                        Else
                            strAgencia = IIf(IsDBNull(drResultado.Item("agenc")), "0000", drResultado.Item("agenc"))
                            strAgencia = PreparaCampo(strAgencia, 1, 4, " ")
                        End If
                    Else
                        strAgencia = IIf(IsDBNull(drResultado.Item("agenc")), "0000", drResultado.Item("agenc"))
                        strAgencia = PreparaCampo(strAgencia, 1, 4, " ")
                    End If

                    ' Strings of 2 characters or fewer skip the per-bank trimming and only have
                    ' separators removed, in the Else block below.
                    strDebito = Trim(IIf(IsDBNull(drResultado.Item("cc")), "", drResultado.Item("cc")))

                    'validar se a coluna conta corrente tem conteudo, deve conter o banco + retirar caracteres especiais, hifem e outros.
                    If Len(strDebito) > 2 Then
                        If strNrBco = "027" Then
                            'biradesco, conta = 13 digitos sem caracter especial
                            strDebito = Replace(Replace(Replace(strDebito, "-", ""), ".", ""), "/", "")
                            strDebito = PreparaCampo(strDebito, 0, 14, "0")
                            ' Separators are removed and the digits are widened to 14 with zeros.
                            ' The last 13 are kept and a space is added, for 14 characters. For
                            ' example, "1234-5" gives "0000000012345 ".
                            strDebito = Microsoft.VisualBasic.Right(strDebito, 13) & " "
                        ElseIf strNrBco = "237" Then
                            'sicoob, conta = 8 digitos sem caracter especial
                            strDebito = Replace(Replace(Replace(strDebito, "-", ""), ".", ""), "/", "")
                            strDebito = PreparaCampo(strDebito, 0, 14, "0")
                            ' 8 digits plus 6 spaces make 14 characters. For example, "98.765-4"
                            ' becomes "987654", then "00987654" followed by 6 spaces.
                            strDebito = Microsoft.VisualBasic.Right(strDebito, 8) & "      "
                            'caixa, conta = 12 digitos sem caracter especial
                        ElseIf strNrBco = "104" Then
                            strDebito = Replace(Replace(Replace(strDebito, "-", ""), ".", ""), "/", "")
                            strDebito = PreparaCampo(strDebito, 0, 14, "0")
                            ' 12 digits plus 2 spaces make 14 characters.
                            strDebito = Microsoft.VisualBasic.Right(strDebito, 12) & "  "
                        ElseIf strNrBco = "756" Then
                            'Sicoob, conta = 12 digitos sem caracter e zeros a esquerda
                            If gstrEmpresa_Sigla = "NORSAVEL" Then
                                ' For bank 756, one sigla gets a zero fill and every other sigla
                                ' gets a space fill, both with width 14.
                                strDebito = Replace(Replace(Replace(strDebito, "-", ""), ".", ""), "/", "")
                                strDebito = PreparaCampo(strDebito, 0, 14, "0")
                            Else
                                strDebito = Replace(Replace(Replace(strDebito, "-", ""), ".", ""), "/", "")
                                strDebito = PreparaCampo(strDebito, 1, 14, " ")
                            End If

                        ElseIf strNrBco = "748" Then 'SICRED
                            strDebito = Replace(Replace(Replace(strDebito, "-", ""), ".", ""), "/", "")
                            strDebito = PreparaCampo(strDebito, 1, 14, " ")
                        ElseIf strNrBco = "356" Then 'REAL
                            strDebito = Replace(Replace(Replace(strDebito, "-", ""), ".", ""), "/", "")
                            strDebito = PreparaCampo(strDebito, 1, 14, " ")
                        ElseIf strNrBco = "033" Then 'SANTANDER
                            strDebito = Replace(Replace(Replace(strDebito, "-", ""), ".", ""), "/", "")
                            strDebito = PreparaCampo(strDebito, 1, 14, " ")
                        Else
                            'utilizado no banco do brasil, sendo conta e indicador de digito verificador
                            If gstrEmpresa_Sigla = "PELTANIX" Then
                                ' For banks not named above, trailing characters are dropped
                                ' before separators are removed. The number of characters dropped
                                ' depends on the sigla.
                                strDebito = Microsoft.VisualBasic.Left(strDebito, Len(strDebito) - 1)
                                strDebito = Replace(Replace(Replace(strDebito, "-", ""), ".", ""), "/", "")
                                strDebito = PreparaCampo(strDebito, 0, 14, "0")
                            Else
                                ' This drops the last two characters before the separators are
                                ' removed. For example, "12345-6" becomes "12345". PELTANIX drops
                                ' one character, which gives "12345-" and then "12345".
                                strDebito = Microsoft.VisualBasic.Left(strDebito, Len(strDebito) - 2)
                                strDebito = Replace(Replace(Replace(strDebito, "-", ""), ".", ""), "/", "")
                                strDebito = PreparaCampo(strDebito, 0, 14, "0")
                            End If

                        End If

                    Else
                        ' For a short cc value of 0 to 2 characters, separators are removed and
                        ' PreparaCampo is called with width 14 and a space fill. Only the mode
                        ' argument changes between banks.
                        If strNrBco = "756" Then
                            strDebito = Replace(Replace(Replace(strDebito, "-", ""), ".", ""), "/", "")
                            strDebito = PreparaCampo(strDebito, 1, 14, " ")
                        ElseIf strNrBco = "356" Then
                            strDebito = Replace(Replace(Replace(strDebito, "-", ""), ".", ""), "/", "")
                            strDebito = PreparaCampo(strDebito, 1, 14, " ")
                        ElseIf strNrBco = "033" Then
                            strDebito = Replace(Replace(Replace(strDebito, "-", ""), ".", ""), "/", "")
                            strDebito = PreparaCampo(strDebito, 1, 14, " ")
                        Else
                            strDebito = Replace(Replace(Replace(strDebito, "-", ""), ".", ""), "/", "")
                            strDebito = PreparaCampo(strDebito, 0, 14, " ")
                        End If

                    End If

                    ' The due date is written as yyyymmdd. A NULL date uses the string "00000000"
                    ' before formatting and is then widened to 8 with zeros.
                    strDtVenc = VB6.Format(IIf(IsDBNull(drResultado.Item("datavenc")), "00000000", drResultado.Item("datavenc")), "yyyymmdd")
                    strDtVenc = PreparaCampo(strDtVenc, 0, 8, "0")

                    ' The net value goes through Str, which puts a leading space before
                    ' non-negative numbers, and is then passed to PreparaCampo with width 15 and a
                    ' "0" fill.
                    strValor = PreparaCampo(Str(IIf(IsDBNull(drResultado.Item("Valorliq")), 0, drResultado.Item("Valorliq"))), 0, 15, "0")
                    ' The customer name has bank-unsafe characters removed by
                    ' RemoverCaracterBANCOS, is trimmed and is cut to 34 characters before it is
                    ' placed in the 60-character name field.
                    strNomeContrato = Mid(Trim(RemoverCaracterBANCOS(strNomeContrato, True)), 1, 34)

                    If gstrEmpresa_Sigla = "MELVODEX" Then
                        ' como INFORMAÇÃO ENGLOBANTE = 20 TROCA A PRIMEIRA POSICAO COM A IDENTIFICACAO POR "01"
                        ' joga o mes e ano no proprio detalhe 
                        Dim nomemes As String = "01" & Mid(txtMesAno.Text, 1, 2) & Microsoft.VisualBasic.Right(txtMesAno.Text, 2)
                        ' This sigla's name field holds the 9-digit NF number and the name, padded
                        ' with spaces to 43 characters. Then come 11 spaces and "01", followed by
                        ' the first two and last two characters of txtMesAno, which ends the field
                        ' at position 60.
                        strNome = VB6.Format(Str(strNumNF), "000000000") & RetiraAcentuacao(strNomeContrato)
                        'preenchere com brancos para alcançar 43 posicoes 
                        strNome = strNome & New String(" ", 43 - Len(strNome))
                        'jogar last moviment para o final do arquivo 
                        strNome = strNome & New String(" ", 11) & nomemes
                        strNome = PreparaCampo(strNome, 1, 60, " ")
                    Else
                        ' For the other siglas, the field is the month/year with "/" removed and
                        ' shown as 6 digits, then the 9-digit NF number, then the name without
                        ' accents, all fitted to 60 characters.
                        strNome = VB6.Format(Replace(txtMesAno.Text, "/", ""), "000000") & VB6.Format(Str(strNumNF), "000000000") & RetiraAcentuacao(strNomeContrato)
                        strNome = PreparaCampo(strNome, 1, 60, " ")
                    End If



                    'preparacao do registro de detalhe
                    strTpLeit = "E"
                    ' The detail body is type (1), our-number (25), agency (4), debit account
                    ' (14), due date (8), value (15), "03" (2) and name (60), which is 129
                    ' characters before the tail added per sigla.
                    strInfo = strTpLeit
                    strInfo = strInfo & strNossoNro
                    strInfo = strInfo & strAgencia
                    strInfo = strInfo & strDebito
                    strInfo = strInfo & strDtVenc
                    strInfo = strInfo & strValor
                    strInfo = strInfo & "03"  'identificação da informação bancaria 
                    strInfo = strInfo & strNome

                    If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "NORSAVEL" Then
                        If strNrBco = "104" Then
                            'CaixaSpb-Sistema de Pagamentos Brasileiros-DOC
                            strInfo = strInfo & PreparaCampo(Str(intCont), 0, 6, "0")
                            strInfo = strInfo & New String(" ", 8)
                            strInfo = strInfo & PreparaCampo(Str(intCont), 0, 6, "0")
                        Else
                            strInfo = strInfo & New String(" ", 20)
                        End If
                        ' The final character is "1" when the checkbox is checked or
                        ' indeterminate, and "0" only when it is cleared.
                        If chkMovtoExclui.CheckState <> CheckState.Unchecked Then
                            strInfo = strInfo & "1" 'Forma cadastro
                        Else
                            strInfo = strInfo & "0" 'Não Cadastr.
                        End If
                    Else

                        ' Bank 748 gets 19 spaces and the flag, for 149 characters. Other banks
                        ' get the registration type (1), the document (15) and 4 spaces, which
                        ' with the flag makes 150.
                        If strNrBco = 748 Then
                            strInfo = strInfo & New String(" ", 19)
                        Else
                            ' Eleven characters or fewer, including an empty document from a NULL,
                            ' are treated as an individual's document ("2"). Longer values are
                            ' typed "1".
                            If Len(Trim(strNumInscr)) <= 11 Then
                                strTpInscr = "2"      'conteúdo ficará no campo cpf do sacado
                            Else
                                strTpInscr = "1"      'conteúdo ficará no campo cnpj do sacado
                            End If
                            strInfo = strInfo & strTpInscr
                            If strTpInscr = "2" Then
                                strInfo = strInfo & PreparaCampo(strNumInscr, 0, 15, "0")
                            Else
                                ' Type "1" documents are passed to PreparaCampo with the fill
                                ' character "9", where type "2" uses "0".
                                strInfo = strInfo & PreparaCampo(strNumInscr, 0, 15, "9")
                            End If


                            strInfo = strInfo & New String(" ", 4)
                        End If

                        If chkMovtoExclui.CheckState <> CheckState.Unchecked Then
                            strInfo = strInfo & "1" 'Forma cadastro
                        Else
                            strInfo = strInfo & "0" 'Não Cadastr.
                        End If
                    End If

                    PrintLine(intArquivo, strInfo)

                    'incremento totalizadores de detalhe
                    dblTotValor = dblTotValor + Convert.ToDouble((IIf(IsDBNull(drResultado.Item("Valorliq")), 0, drResultado.Item("Valorliq"))))

                    ' The running total adds each row's net value, with NULL counted as 0. It is
                    ' kept as a Double, so the trailer converts it to cents.
                    pgb.Value = pgb.Value + 1

                Next

                ' The trailer is counted too, so intSeq is the total number of records. With 3
                ' details, the header gives 1, the details bring it to 4 and this line makes it 5.
                intSeq = intSeq + 1

                'preparar o registro de somatória do detalhe
                If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "NORSAVEL" Then
                    ' The total is rounded to 2 decimals with FormatNumber, converted back to a
                    ' number and multiplied by 100. For example, 1234.5 becomes 123450. For bank
                    ' "104" the detail count plus one is also written near the end, giving 150
                    ' characters.
                    If strNrBco = "104" Then
                        'layout FEBRABAN
                        'trailerLote do registro Detalhe-só registro de valor financeiro, 11 posicao
                        'Caixa SPB-Documento Transferência Eletronica
                        strInfo = "Z" & PreparaCampo(Str(intSeq), 0, 6, "0") & PreparaCampo(Str(Convert.ToDouble(FormatNumber(dblTotValor, 2)) * 100), 0, 17, "0") & New String(" ", 119) & PreparaCampo(Str(intCont + 1), 0, 6, "0") & New String(" ", 1)
                    Else
                        'layout FEBRABAN
                        'trailerLote do registro Detalhe-só registro de valor financeiro, 11 posicao
                        strInfo = "Z" & PreparaCampo(Str(intSeq), 0, 6, "0") & PreparaCampo(Str(Convert.ToDouble(FormatNumber(dblTotValor, 2)) * 100), 0, 17, "0") & New String(" ", 126)
                    End If
                Else
                    If strNrBco = 748 Then
                        ' On this path the total in cents comes from Math.Round. For example,
                        ' 10.25 + 5.10 gives 1535. The filler is 125 characters for bank 748 and
                        ' 126 otherwise, matching the 149- or 150-character records.
                        strInfo = "Z" & PreparaCampo(Str(intSeq), 0, 6, "0") & PreparaCampo(Str(Math.Round(dblTotValor * 100)), 0, 17, "0") & New String(" ", 125)
                    Else
                        strInfo = "Z" & PreparaCampo(Str(intSeq), 0, 6, "0") & PreparaCampo(Str(Math.Round(dblTotValor * 100)), 0, 17, "0") & New String(" ", 126)
                    End If

                End If


                intTamReg = Len(strInfo)

                ' The trailer is written and the file is closed before any message boxes, so the
                ' file is complete on disk while the user reads them.
                PrintLine(intArquivo, strInfo)

                FileClose(intArquivo)


                ' The trailing comma left by the collection step is cut before the identifiers are
                ' listed.
                If Len(strMensimp) > 0 Then
                    strMensimp = Microsoft.VisualBasic.Left(strMensimp, Len(strMensimp) - 1)
                    MsgBox("Este arquivo possui os identificadores (" & strMensimp & ") que devem ter sua atenção!!!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                End If

                MsgBox("Processo Concluído! Arquivo gerado: " & Trim(txtDir.Text), MsgBoxStyle.Information, "Mensagem do Sistema")

                ' The sequence number is raised and saved only after a file with details has been
                ' written. A run that finds no rows leaves the sequence unchanged.
                lngSequencial = lngSequencial + 1
                strsql = "UPDATE bancos SET sequencial = " & lngSequencial & " WHERE bancos.ban_id = " & iintBanID
                entidade.QUERY_NAME = strsql
                repositorio.Execute(entidade)

                ' txtDir is rewritten while strNomeArquivo still holds the old name, because the
                ' old name is what gets searched in the path. For example, with a sequence of
                ' "12", "CB12.rem" becomes "CB13.rem". The new number is inserted without padding.
                txtDir.Text = txtDir.Text.Replace(strNomeArquivo, strNomeArquivo.Replace(txtSequencial.Text, lngSequencial))
                strNomeArquivo = strNomeArquivo.Replace(txtSequencial.Text, lngSequencial)
                txtSequencial.Text = lngSequencial
            Else
                ' When no rows match, only the header has been written. The sequence number and
                ' file name are left as they were.
                MsgBox("Não existe registro para essa seleção !", MsgBoxStyle.Information, "Mensagem do Sistema")
            End If


            Me.Cursor = Cursors.Default

        Catch excErro As Exception
            ' Any failure resets the cursor and shows Err.Description. Records already written
            ' stay in the file.
            Me.Cursor = Cursors.Default
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarArquivo" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            ' This runs on every exit path. On success the file number is already closed, on an
            ' early exit it was never opened, and when no rows were found this is the only close.
            ' Any error raised by FileClose is ignored here.
            Try
                FileClose(intArquivo)
            Catch ex As Exception

            End Try

        End Try
    End Sub

#End Region


End Class
