' Builds payment-slip data (bar codes, digitable lines and check digits) and also offers two small
' database lookups. MontaCodBarras is the entry point for slips. When the consumption setting is
' on, it builds a 44-digit code from billing fields itself. Otherwise, for bank number 756, it
' calls fRetornaNossoNumeroLinhaDigitavelCodBarras, which reads a sequence number from the
' configuracoes table, computes its check digit, lays out two strings and passes them to
' ValidaLinhaDigitavelCodBarras for the field and general digits, then writes the sequence number
' plus one back. Results travel as one semicolon-joined string that MontaCodBarras splits into its
' ByRef outputs, and most errors end in a message box, so callers get Nothing, zero or unchanged
' values.
Partial Module ModuloGlobal

    ''' <summary>
    ''' Returns the LAST_INSERT_ID() value read through the repository. The table in pTabela only
    ''' supplies rows to select from, and every row carries the same scalar, so the first row is
    ''' returned at once.
    ''' </summary>
    Public Function getLastInsertID(ByVal pTabela As String) As Integer
        Dim vEntidade As New ENTIDADE.entidadeAtualizaBancoDados
        Dim vRepositorio As New BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dtbResultado As DataTable
        Dim strSQL As String = "SELECT LAST_INSERT_ID() AS `novo_id` FROM " & pTabela & " "
        vEntidade.QUERY_NAME = strSQL
        ' The query runs outside the Try, so a failure here reaches the caller. A failure
        ' converting the row value instead shows the message and the function returns 0.
        dtbResultado = vRepositorio.Consultar(vEntidade)

        Try
            ' With an empty table no row is read and the function falls through to return 0.
            If dtbResultado.Rows.Count > 0 Then
                For Each linha As DataRow In dtbResultado.Rows
                    Return linha("novo_id")
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: getLastInsertID" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Looks up a bairro row (sTipo "B") or otherwise a cidade row by its id_antigo column, in the
    ''' database named by gstrBDCEPNSS. It returns the descricao when sDescrCod is "D" and the id
    ''' for any other sDescrCod. The bairro query also requires the bairro to belong to the cidade
    ''' whose id_antigo is codcidade.
    ''' </summary>
    Public Function fBuscaBairroCidade_DORVOLIA(ByVal codcidade As Integer, ByVal codbairro As Integer, ByVal sTipo As String, ByVal sDescrCod As String)
        Dim vEntidade As New ENTIDADE.entidadeAtualizaBancoDados
        Dim vRepositorio As New BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dtbResultado As DataTable
        Dim vSQL As String
        ' Untyped, so it holds a String or an Integer depending on sDescrCod, and the function
        ' itself returns Object.
        Dim retornaValor

        Try
            vSQL = ""
            If sTipo = "B" Then
                vSQL += "SELECT descricao, id"
                vSQL += "  FROM " & gstrBDCEPNSS & ".`bairro` "
                vSQL += " WHERE `id_antigo` =" & codbairro & " AND id_cidade = (SELECT id FROM " & gstrBDCEPNSS & ".cidade where id_antigo = " & codcidade & ")"
            Else
                vSQL += "SELECT descricao, id"
                vSQL += "  FROM " & gstrBDCEPNSS & " .`cidade` "
                vSQL += " WHERE `id_antigo` =" & codcidade
            End If

            vEntidade.QUERY_NAME = vSQL
            dtbResultado = vRepositorio.Consultar(vEntidade)

            If dtbResultado.Rows.Count > 0 Then
                ' When several rows match, each one overwrites retornaValor, so the last row wins.
                ' A DBNull value becomes "" or 0.
                For Each linha As DataRow In dtbResultado.Rows
                    If sDescrCod = "D" Then
                        retornaValor = IIf(IsDBNull(linha("descricao")) = True, "", linha("descricao"))
                    Else
                        retornaValor = IIf(IsDBNull(linha("id")) = True, 0, linha("id"))
                    End If
                Next
            End If
            ' With no matching row, retornaValor is still Nothing, and these checks turn it into 0
            ' for "C" and "" for "D". Any other sDescrCod returns Nothing when nothing matched,
            ' and so does any exception.
            If retornaValor = Nothing And sDescrCod = "C" Then
                retornaValor = 0
            End If
            If retornaValor = Nothing And sDescrCod = "D" Then
                retornaValor = ""
            End If

            fBuscaBairroCidade_DORVOLIA = retornaValor
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: fBuscaBairroCidade_DORVOLIA" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns "line;barcode;sequence digit" for bank number 756 slips. It takes the next sequence
    ''' number from configuration and computes its mod-11 digit over the cooperative, client and
    ''' sequence digits. It then derives the due-date factor and the value field and lays out two
    ''' strings for ValidaLinhaDigitavelCodBarras. Only after all of that succeeds does it store the
    ''' sequence number plus one.
    ''' </summary>
    Public Function fRetornaNossoNumeroLinhaDigitavelCodBarras(ByVal strNumCooperativa As String,
                                                           ByVal sNumCliente As String,
                                                           ByVal sQtdeParcelas As String,
                                                           ByVal sModalidade As String,
                                                           ByVal iTipoFormulario As Integer, ByVal dVencimento As Date, ByVal sValorDocumento As Double)
        ' Per-position weights for the 21-digit key built below: digit i of the key is multiplied
        ' by digit i of this string.
        Dim sChaveLimpeza As String = "319731973197319731973"
        Dim iSomaTotal, iCalculoMult, iResto, iDigito As Integer
        Dim strLinhaDigitavel, sNossoNumero, strCodBarras As String
        Dim sNumClienteCod, sValor As String
        Dim strSQL As String
        Dim sDiasUteisVcto, lvalor As Long
        ' Base for the due-date factor. The check below moves it to a later base for due dates on
        ' or after that later base, so the factor for those dates starts again at 1000.
        Dim dDataBase As Date = "03/07/2000"
        Dim uf As String

        Try

            If (dVencimento >= "22/02/2025") Then
                dDataBase = "22/02/2025"
            End If

            ' Placeholder digits written at positions 10, 21, 32 and 33 of the line-order string.
            ' Those are where ValidaLinhaDigitavelCodBarras puts the three field digits and the
            ' general digit, and its sums skip those positions, so these values never reach the
            ' result.
            Dim a = 1
            Dim b = 2
            Dim c = 3
            Dim d = 4

            Dim vEntidade As New ENTIDADE.entidadeAtualizaBancoDados
            Dim vRepositorio As New BLL.Repositorio.repositorioAtualizaBancoDados

            ' The company abbreviation selects which configuracoes entry holds the sequence
            ' number. The same test picks the entry updated at the end, so each choice advances
            ' its own counter.
            If UCase(gstrEmpresa_Sigla) = "PRIBENIA" Then
                sNossoNumero = GetConfig("nosso.numero.banco.faturas.boleto.sicoob")
            Else
                sNossoNumero = GetConfig("nosso.numero.banco.faturas.boleto")
            End If
            ' Separators are stripped so the number can be read digit by digit and converted with
            ' CInt; for example, a stored "1234-5" becomes "12345".
            sNossoNumero = Replace(sNossoNumero, "-", "")
            sNossoNumero = Replace(sNossoNumero, "/", "")
            sNossoNumero = Replace(sNossoNumero, "\", "")

            ' Two unpadded copies are kept. One gets the check digit appended and is padded to
            ' eight characters; the other is incremented and written back.
            Dim sNossoNumeroNoBanco = sNossoNumero
            Dim sNossoNumeroBanco = sNossoNumero

            ' The value becomes cents without separators under either decimal convention: 451.88
            ' formats as "451.88" or "451,88" and becomes "45188". PreparaCampo is then asked for
            ' 10 characters filled with "0".
            sValor = Format(sValorDocumento, "#,##0.00")
            sValor = Replace(sValor, ".", "")
            sValor = Replace(sValor, ",", "")
            sValor = PreparaCampo(sValor, 0, 10, "0")

            sQtdeParcelas = PreparaCampo(sQtdeParcelas, 0, 3, "0")
            sNumClienteCod = PreparaCampo(sNumCliente, 0, 7, "0")

            strNumCooperativa = PreparaCampo(strNumCooperativa, 0, 4, "0")
            sNumCliente = PreparaCampo(sNumCliente, 0, 10, "0")
            sNossoNumero = PreparaCampo(sNossoNumero, 0, 7, "0")
            ' The key joins the 4-, 10- and 7-character fields requested above, giving the 21
            ' positions the loop reads. A non-digit in any field makes the multiplication throw
            ' and lands in the Catch.
            Dim NovaChave = strNumCooperativa + sNumCliente + sNossoNumero
            iSomaTotal = 0
            iDigito = 1
            Do While iDigito <= 21
                iCalculoMult = Mid(NovaChave, iDigito, 1) * Mid(sChaveLimpeza, iDigito, 1)
                iSomaTotal = iSomaTotal + iCalculoMult
                iDigito = iDigito + 1
            Loop
            ' Mod-11 check digit: remainders 0 and 1 give 0, otherwise the digit is 11 minus the
            ' remainder. For example, a sum of 91 leaves 3 and gives 8.
            iResto = iSomaTotal Mod 11
            If iResto = 0 Or iResto = 1 Then
                iCalculoMult = 0
            Else
                iCalculoMult = 11 - iResto
                If InStr(iCalculoMult, "-") > 0 Then
                    iCalculoMult = Right(iCalculoMult, 1)
                End If
            End If

            'DATA DE VENCIMENTO JULIANO
            lvalor = DateDiff(DateInterval.Day, dDataBase, dVencimento)
            ' The factor is the day count from the base plus 1000, so a due date 15 days after the
            ' base gives 1015. PreparaCampo is then asked for four characters.
            lvalor = lvalor + 1000
            sDiasUteisVcto = lvalor

            lvalor = PreparaCampo(sDiasUteisVcto, 0, 4, "0")


            ' The check digit is appended before padding, so sequence "1234" with digit 8 becomes
            ' "12348" and is then brought to the eight characters the layouts below slice.
            sNossoNumeroNoBanco = PreparaCampo(sNossoNumeroNoBanco & iCalculoMult, 0, 8, "0")

            'Codigo de Barras
            strCodBarras = "75691"

            ' This string is in digitable-line order, not bar-code order. Prefix and cooperative
            ' fill positions 1-9; a two-character sModalidade, the client code and the first
            ' sequence character fill 11-20; the rest of the sequence and the installment count
            ' fill 22-31; factor and value fill 34-47.
            strCodBarras = strCodBarras & strNumCooperativa
            strCodBarras = strCodBarras & a
            strCodBarras = strCodBarras & sModalidade

            strCodBarras = strCodBarras & sNumClienteCod
            strCodBarras = strCodBarras & Mid(sNossoNumeroNoBanco, 1, 1)
            strCodBarras = strCodBarras & b
            strCodBarras = strCodBarras & Mid(sNossoNumeroNoBanco, 2, 8)

            strCodBarras = strCodBarras & sQtdeParcelas
            strCodBarras = strCodBarras & c
            strCodBarras = strCodBarras & d
            strCodBarras = strCodBarras & lvalor
            strCodBarras = strCodBarras & sValor

            'linha digitavel
            Dim campoLivre = "1"
            ' The free field has 1+4+2+7+8+3 = 25 characters: a fixed "1", the cooperative, fixed
            ' "01", the client code, the eight-character sequence with its digit and a fixed
            ' "001".
            campoLivre = campoLivre & strNumCooperativa
            campoLivre = campoLivre & "01"
            campoLivre = campoLivre & sNumClienteCod
            campoLivre = campoLivre & sNossoNumeroNoBanco
            campoLivre = campoLivre & "001"

            Dim numBanco = "756"
            Dim Mod11Cod_barras = "9"
            Dim PrefiCooperativa = "X"

            ' This is the 44-character bar code in bank order: 3+1+1+4+10+25. The "X" at position
            ' 5 marks the general digit, which ValidaLinhaDigitavelCodBarras skips when summing
            ' and then writes in place of the X.
            Dim codigoBarras As String = numBanco
            codigoBarras = codigoBarras & Mod11Cod_barras
            codigoBarras = codigoBarras & PrefiCooperativa
            codigoBarras = codigoBarras & lvalor
            codigoBarras = codigoBarras & sValor
            codigoBarras = codigoBarras & campoLivre

            ' iCalculoMult is passed only so that it comes back as the third field of the result.
            strLinhaDigitavel = ValidaLinhaDigitavelCodBarras(strCodBarras, codigoBarras, iCalculoMult)

            'busca número do banco na tabela config e incrementar o Nosso Número
            If UCase(gstrEmpresa_Sigla) = "PRIBENIA" Then
                ' The counter advances only after the slip strings are built. Any earlier
                ' exception skips this update, so the same sequence number is read again next
                ' time. For example, a stored "1234" is written back as 1235 to both valor and
                ' valor_padrao.
                strSQL = "UPDATE configuracoes SET valor = " & CInt(sNossoNumeroBanco) + 1 & ", valor_padrao = " & CInt(sNossoNumeroBanco) + 1 & " WHERE nome = 'nosso.numero.banco.faturas.boleto.sicoob'"
            Else
                strSQL = "UPDATE configuracoes SET valor = " & CInt(sNossoNumeroBanco) + 1 & ", valor_padrao = " & CInt(sNossoNumeroBanco) + 1 & " WHERE nome = 'nosso.numero.banco.faturas.boleto'"
            End If
            vEntidade.QUERY_NAME = strSQL
            vRepositorio.Execute(vEntidade)

            fRetornaNossoNumeroLinhaDigitavelCodBarras = strLinhaDigitavel

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: fRetornaNossoNumeroLinhaDigitavelCodBarras" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Takes the line-order string (as linhadigitavel) and the 44-character bar code. It computes
    ''' the mod-10 digits of the three line fields and the mod-11 general digit, then returns the
    ''' 47-character line, the bar code with its X replaced and iDigitoNossoNumero, joined by
    ''' semicolons.
    ''' </summary>
    Public Function ValidaLinhaDigitavelCodBarras(ByVal linhadigitavel As String, ByVal sCodBarras As String, Optional iDigitoNossoNumero As Integer = 0) As String
        ' Weights for the three field digits, alternating 2 and 1 within each field. The zeros sit
        ' at positions 10 and 21, which the loops never read.
        Dim sMod10 As String = "2121212120121212121201212121212"
        ' Per-position weights for the 44 bar-code digits. Position 5, where the X sits, is
        ' skipped in the sum.
        Dim sPeso As String = "43290876543298765432987654329876543298765432"
        Dim iMultiplic, iSoma, iResto, iPonteiro, ipos As Integer
        Dim sDigoVer As String
        Dim linhaDigitavelMontada, s1, s2, s3, s4 As String
        Dim strCodBarras As String = "0"
        Dim uf As String

        Try
            iSoma = 0
            iMultiplic = 0
            iPonteiro = 1
            Do While iPonteiro <= 9
                ' A product above 9 contributes its two digits: 7 times 2 is 14, which adds 1 + 4
                ' = 5.
                ipos = Mid(linhadigitavel, iPonteiro, 1) * Mid(sMod10, iPonteiro, 1)
                If (ipos >= 10) Then
                    iSoma = iSoma + Mid(ipos, 1, 1) + Mid(ipos, 2, 1)
                Else
                    iSoma = iSoma + ipos
                End If
                iPonteiro = iPonteiro + 1
            Loop
            ' The field digit is the next multiple of ten minus the sum: a sum of 23 gives 30 - 23
            ' = 7, and a sum of 30 gives 0.
            iMultiplic = Multiplo10(iSoma)
            iMultiplic = iMultiplic - iSoma
            ' Positions 1-9 plus the digit form the first 10-character field, dropping the
            ' placeholder at position 10.
            s1 = Mid(linhadigitavel, 1, 9) & iMultiplic
            iSoma = 0
            iMultiplic = 0
            iPonteiro = 11
            Do While iPonteiro <= 20
                ipos = Mid(linhadigitavel, iPonteiro, 1) * Mid(sMod10, iPonteiro, 1)
                If (ipos >= 10) Then
                    iSoma = iSoma + Mid(ipos, 1, 1) + Mid(ipos, 2, 1)
                Else
                    iSoma = iSoma + ipos
                End If
                iPonteiro = iPonteiro + 1
            Loop
            iMultiplic = Multiplo10(iSoma)
            iMultiplic = iMultiplic - iSoma
            ' The second field is positions 11-20 plus its digit, dropping the placeholder at 21.
            s2 = Mid(linhadigitavel, 11, 10) & iMultiplic
            iSoma = 0
            iMultiplic = 0
            iPonteiro = 22
            Do While iPonteiro <= 31
                ipos = Mid(linhadigitavel, iPonteiro, 1) * Mid(sMod10, iPonteiro, 1)
                If (ipos >= 10) Then
                    iSoma = iSoma + Mid(ipos, 1, 1) + Mid(ipos, 2, 1)
                Else
                    iSoma = iSoma + ipos
                End If
                iPonteiro = iPonteiro + 1
            Loop
            iMultiplic = Multiplo10(iSoma)
            iMultiplic = iMultiplic - iSoma
            ' The third field is positions 22-31 plus its digit. The placeholders at 32 and 33 are
            ' not copied.
            s3 = Mid(linhadigitavel, 22, 10) & iMultiplic
            s4 = strCodBarras & Mid(linhadigitavel, 34, 14)

            linhaDigitavelMontada = s1 & s2 & s3 & s4

            iSoma = 0
            iMultiplic = 0
            iPonteiro = 1
            ' General digit over the whole bar code, skipping position 5. An X anywhere else would
            ' make the multiplication throw into the Catch.
            Do While iPonteiro <= 44
                If iPonteiro = 5 Then
                Else
                    ipos = Mid(sCodBarras, iPonteiro, 1) * Mid(sPeso, iPonteiro, 1)
                    iSoma = iSoma + ipos
                End If
                iPonteiro = iPonteiro + 1
            Loop

            ' The digit is 11 minus the remainder, with results 10 and 11 forced to 1. So
            ' remainders 0, 1 and 10 give 1, and a remainder of 4 gives 7.
            iMultiplic = 11 - (iSoma Mod 11)
            If iMultiplic <= 1 Or iMultiplic > 9 Then iMultiplic = 1
            ' The fourth part is the general digit followed by the 14 characters of due-date
            ' factor and value from positions 34-47.
            s4 = iMultiplic & Mid(linhadigitavel, 34, 14)

            linhaDigitavelMontada = s1 & s2 & s3 & s4


            'tratamento do codigo de barra para retornar mais adiante.

            sCodBarras = Replace(sCodBarras, "X", iMultiplic)

            ' The same general digit replaces the X in the bar code, so line and code agree. The
            ' parts are joined in the order MontaCodBarras splits them.
            ValidaLinhaDigitavelCodBarras = linhaDigitavelMontada & ";" & sCodBarras & ";" & iDigitoNossoNumero
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ValidaLinhaDigitavelCodBarras" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Rounds up to the nearest multiple of ten by counting upward: 23 becomes 30, 30 stays 30, and
    ''' -3 becomes 0.
    ''' </summary>
    Public Function Multiplo10(ByVal numero As Integer) As Integer
        Try
            Do While ((numero Mod 10) <> 0)
                numero = numero + 1
            Loop
            Multiplo10 = numero
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Multiplo10" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    'CÓDIGO DE BARRAS

    'PARÂMETROS DE ENTRADA
    '---------------------
    'D adblNumNf        - Número da nota fiscal/fatura
    'S astrMesAno       - Mês e ano de competência (formato: mm/aaaa)
    'D adblValor        - Valor a pagar
    'S astrZona         - Código da zona de venda (cliente)
    'S astrLivro        - Código do livro (Pertence à zona do cliente)
    'S astrConta        - Grupo de condições de pagamento
    'S astrCodBarras    - Código de barras
    'S astrDvCodBarras  - Digito verificador (DV) do código de barras
    'Ex.: MontaCodBarras(35, "05/2005", 451.88, 8, 10, 1, strCodBarras, strDVCodBarras)

    Public Sub MontaCodBarras(ByVal adblNumNf As Double, _
        ByVal astrMesAno As String, _
        ByVal adblValor As Double, _
        ByVal astrZona As String, _
        ByVal astrLivro As String, _
        ByVal astrConta As String, _
        ByRef astrCodBarras As String, _
        ByRef astrDvCodBarras As String, _
        Optional strVencimento As String = "", _
        Optional ByRef astrLinhaDigitavel As String = "", _
        Optional idBanco As String = "")
        ' Fills the ByRef outputs in one of two ways. When codigo.barras.consumo is true, it
        ' builds the code from the billing fields itself, whatever the bank. Otherwise the bank
        ' number, taken from idBanco for one company abbreviation and from configuration for the
        ' rest, selects a bank routine whose semicolon-joined result is split into the outputs. A
        ' bank number matching no branch leaves the outputs as passed.
        Dim strPrefixo As String
        Dim strRefFat As String
        Dim strValor As String
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim strCampoLimpeza As String
        Dim Uf As String

        '        Strings utilizadas para substituição parcial do cod.barras
        Dim arrGrupoCampoLimpeza(4) As String
        '        Dígitos verificadores dos grupos do Campo Limpeza
        Dim arrDvGrupoCodigoBarras(4) As Short
        ' Offset that, added to the group index, gives each 11-digit block's start. After the
        ' first pass resets it to 0, the starts are 1, 12, 23 and 34.
        Dim shtSoma As Short
        '        Ponteiro para o grupo de Campo Limpeza do cod.barras
        Dim shtPtrGrupoCampoLimpeza As Short
        Dim shtPosicao As Short
        Dim shtResto As Short
        Dim shtLimiteLoop As Short
        Dim strMontaLinha2of5 As String

        'CAMPOS ADICIONAIS NECESSÁRIOS PARA MONTAGEM DA LINHA DIGITÁVEL
        Dim sChaveLimpeza = "319731973197319731973"
        Dim iSomaTotal, iCalculoMult, iResto, iDigito As Integer
        Dim strLinhaDigitavel, sNossoNumero, strCodBarras As String
        Dim sDiasUteisVcto, lvalor As Long
        Dim dDataBase As Date = "03/07/2000"

        Try
            Dim strBanco As String
            If UCase(gstrEmpresa_Sigla) = "PRIBENIA" Then
                strBanco = idBanco
            Else
                strBanco = GetConfig("numero.banco.faturas.boleto")
            End If

            ' The setting is used directly as a Boolean, and when it is true this branch wins over
            ' any bank number.
            If GetConfig("codigo.barras.consumo") Then
                '----------------------------------------------------------------------------------------------------------------------
                ' Chamada da rotina de montagem do código de barras, conforme algoritmo criado pela FEBRABAN.
                '-----------------------------------------------------------------------------------------------------------------------------------------------------

                '        Prefixo do código de barras
                strPrefixo = GetConfig("empresa.codbarra.febraban")
                '        Referência da fatura (nº NF + MM + AA)
                strRefFat = adblNumNf.ToString("000000000")

                ' After removing the slash, the first two and last two characters are taken, so
                ' "05/2005" gives "0505" and the reference has 13 characters.
                strRefFat = strRefFat & Left(Replace(astrMesAno, "/", ""), 2) & Right(Replace(astrMesAno, "/", ""), 2)
                '        Valor da fatura com duas casas decimais, exatamente como foi informado
                strValor = (adblValor * 100).ToString("00000000000")
                '        Código do grupo de cobrança do cliente
                strZona = astrZona.PadLeft(3, "0")
                '        Livro (da zona) do cliente
                strLivro = astrLivro.PadLeft(2, "0")
                '        Número lógico do cliente
                strConta = astrConta.PadLeft(7, "0")

                '        Montagem do Campo Limpeza
                arrGrupoCampoLimpeza(0) = "836" & strValor & strPrefixo & strRefFat & strZona & strLivro & strConta
                '        Ponteiro de posição do grupo
                shtSoma = 1
                ' The five passes work as follows. Pass 0 computes the general digit over the
                ' whole 43-character string and inserts it after the third character. Passes 1-4
                ' cut the resulting 44 characters into four 11-digit blocks and compute each
                ' block's digit. The widths sum to 39 plus the prefix length, so this sequence
                ' relies on a four-character prefix.
                shtPtrGrupoCampoLimpeza = 0

                '        Loop nos grupos de Campo Limpeza
                Do While shtPtrGrupoCampoLimpeza < 5
                    strCampoLimpeza = ""
                    '            Cálculo do DV
                    shtPosicao = shtPtrGrupoCampoLimpeza + shtSoma
                    ' Length 44 is reached only after the general digit has been inserted, which
                    ' switches later passes to slicing blocks.
                    shtLimiteLoop = Len(arrGrupoCampoLimpeza(0))
                    '            Loop para redução do grupo após cálculo de DV
                    If shtLimiteLoop = 44 Then
                        arrGrupoCampoLimpeza(shtPtrGrupoCampoLimpeza) = Mid(arrGrupoCampoLimpeza(0), shtPosicao, 11)
                        shtPosicao = 1
                        shtLimiteLoop = 11
                    End If
                    '            Loop de montagens dos grupos para o cálculo de DV
                    Do While shtPosicao <= shtLimiteLoop
                        ' Odd positions are doubled and even ones copied. Products are appended as
                        ' text, so a doubled 7 adds "14" and is later counted as 1 + 4.
                        If shtPosicao Mod 2 = 0 Then
                            strCampoLimpeza = strCampoLimpeza & Mid(arrGrupoCampoLimpeza(shtPtrGrupoCampoLimpeza), shtPosicao, 1)
                        Else
                            strCampoLimpeza = strCampoLimpeza & Mid(arrGrupoCampoLimpeza(shtPtrGrupoCampoLimpeza), shtPosicao, 1) * 2
                        End If
                        shtPosicao = shtPosicao + 1
                    Loop
                    ' Início da separação e soma algébrica de cada dígito
                    ' da string obtida na etapa anterior
                    shtResto = 0
                    shtPosicao = 1
                    Do While shtPosicao <= Len(strCampoLimpeza)
                        ' Cada um dos dígitos desta string serão somados entre si
                        shtResto = shtResto + Mid(strCampoLimpeza, shtPosicao, 1)
                        shtPosicao = shtPosicao + 1
                    Loop
                    ' Fim da separação e soma algébrica de cada dígito
                    '        Soma do resto da divisão por 10 - (DV sem correção)
                    arrDvGrupoCodigoBarras(shtPtrGrupoCampoLimpeza) = shtResto Mod 10
                    '        Cálculo do DV por subtração
                    arrDvGrupoCodigoBarras(shtPtrGrupoCampoLimpeza) = 10 - arrDvGrupoCodigoBarras(shtPtrGrupoCampoLimpeza)
                    '        Correção do cálculo pelo resto
                    If arrDvGrupoCodigoBarras(shtPtrGrupoCampoLimpeza) >= 10 Then
                        ' 10 arises only when the digit sum is a multiple of ten, and becomes 0.
                        ' Otherwise, a sum of 37, for example, gives 10 - 7 = 3.
                        arrDvGrupoCodigoBarras(shtPtrGrupoCampoLimpeza) = 0
                    End If
                    shtSoma = shtSoma + 10
                    '            Redução do grupo final para montagem do DV
                    If shtLimiteLoop = 43 Then
                        ' The general digit becomes the fourth character, making the string 44
                        ' long. shtSoma is reset so the next block starts at position 1.
                        arrGrupoCampoLimpeza(0) = Mid(arrGrupoCampoLimpeza(0), 1, 3) & _
                           CStr(arrDvGrupoCodigoBarras(shtPtrGrupoCampoLimpeza)) & Mid(arrGrupoCampoLimpeza(0), 4)
                        shtSoma = 0
                    End If

                    shtPtrGrupoCampoLimpeza = shtPtrGrupoCampoLimpeza + 1
                Loop

                '        Montagem do código de barras e seu DV
                astrCodBarras = arrGrupoCampoLimpeza(0)

                ' Only the four block digits go here; the general digit is already inside
                ' astrCodBarras.
                astrDvCodBarras = arrDvGrupoCodigoBarras(1) & _
                    arrDvGrupoCodigoBarras(2) & arrDvGrupoCodigoBarras(3) & _
                    arrDvGrupoCodigoBarras(4)

                '        Montagem da linha digitável
                astrLinhaDigitavel = arrGrupoCampoLimpeza(1) & arrDvGrupoCodigoBarras(1) & _
                    arrGrupoCampoLimpeza(2) & arrDvGrupoCodigoBarras(2) & _
                    arrGrupoCampoLimpeza(3) & arrDvGrupoCodigoBarras(3) & _
                    arrGrupoCampoLimpeza(4) & arrDvGrupoCodigoBarras(4)

            ElseIf strBanco = "756" Then
                ' Cooperative and client numbers come from configuration, while the installment
                ' count and modality are fixed at "01".
                Dim sNumCooperativa = GetConfig("numero.cooperativa.banco.sicoob")
                Dim sNumCliente = GetConfig("numero.cliente.banco.sicoob")
                Dim strLinhaDigNocodbarra, arLinhadigitavel
                ' strVencimento must convert to a Date. If the call fails it returns Nothing,
                ' Split then yields one empty element, and index 2 throws into the Catch,
                ' leaving the ByRef outputs unchanged.
                strLinhaDigNocodbarra = fRetornaNossoNumeroLinhaDigitavelCodBarras(sNumCooperativa, sNumCliente, "01", "01", 1, strVencimento, adblValor)

                ' The fields come back in the order ValidaLinhaDigitavelCodBarras joins them. The
                ' third, the sequence-number check digit, is what astrDvCodBarras receives in this
                ' branch.
                arLinhadigitavel = Split(strLinhaDigNocodbarra, ";", , CompareMethod.Binary)
                astrCodBarras = arLinhadigitavel(0)
                astrDvCodBarras = arLinhadigitavel(2)
                astrLinhaDigitavel = arLinhadigitavel(1)
            ElseIf strBanco = "104" Then
                ' Same pattern for bank number 104 and, below, 341: the cooperative is fixed at
                ' "0", the client number comes from configuration, and the routine's
                ' semicolon-joined result is split into the outputs.
                Dim sNumCooperativa = "0"
                Dim sNumCliente = GetConfig("numero.cliente.banco.sigcb")
                Dim strLinhaDigNocodbarra, arLinhadigitavel
                strLinhaDigNocodbarra = fRetornaNossoNumeroLinhaDigitavelCodBarrasSIGCB(sNumCooperativa, sNumCliente, "01", "01", 1, strVencimento, adblValor)
                arLinhadigitavel = Split(strLinhaDigNocodbarra, ";", , CompareMethod.Binary)
                astrCodBarras = arLinhadigitavel(0)
                astrDvCodBarras = arLinhadigitavel(2)
                astrLinhaDigitavel = arLinhadigitavel(1)
            ElseIf strBanco = "341" Then
                Dim sNumCooperativa = "0"
                Dim sNumCliente = GetConfig("numero.cliente.banco.itau")
                Dim strLinhaDigNocodbarra, arLinhadigitavel
                strLinhaDigNocodbarra = fRetornaNossoNumeroLinhaDigitavelCodBarrasITAU(sNumCooperativa, sNumCliente, "01", "01", 1, strVencimento, adblValor)
                arLinhadigitavel = Split(strLinhaDigNocodbarra, ";", , CompareMethod.Binary)
                astrCodBarras = arLinhadigitavel(0)
                astrDvCodBarras = arLinhadigitavel(2)
                astrLinhaDigitavel = arLinhadigitavel(1)
            ElseIf strBanco = "001" Then
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaCodBarras" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Module
