' Builds payment-slip data (a 44-digit barcode and a 47-digit typeable line) for bank codes 104
' and 341, and also holds helpers for stripping accents and looking up a bank number. Each slip
' routine reads its "nosso número" counter from GetConfig, computes the check digits and assembles
' both strings, then writes the counter plus one back to the configuracoes table. The SIGCB
' routine depends on ValidaLinhaDigitavelCodBarrasSIGCB, which fills the check digits into the
' line and the barcode and returns "line;barcode;digit". Errors are reported in a message box, and
' the failing function then returns Nothing.
Imports System.Data.SqlClient
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Net.NetworkInformation
Imports BarcodeLib
Imports System.Net.Mail
Imports System.Text
Imports System.Security.Cryptography

Partial Module ModuloGlobal

    ''' <summary>
    ''' Decomposes the text to FormD and drops the combining marks, then turns anything outside
    ''' letters, digits, _$%#*() and whitespace into a space. For example, "Ação-1" becomes "Acao
    ''' 1".
    ''' </summary>
    Function RemoverCaracteresEspeciais(strTexto As String) As String
        ' Remove todos os caracteres especiais, mantendo apenas letras, números e alguns símbolos
        Dim resultado As String = System.Text.RegularExpressions.Regex.Replace(System.Text.RegularExpressions.Regex.Replace(strTexto.Normalize(System.Text.NormalizationForm.FormD), "\p{Mn}", ""), "[^a-zA-Z0-9_$%#*()\s]", " ")

        ' Substitui caracteres acentuados por sem acento
        resultado = System.Text.RegularExpressions.Regex.Replace(resultado, "[áàâãä]", "a")
        resultado = System.Text.RegularExpressions.Regex.Replace(resultado, "[éèêë]", "e")
        resultado = System.Text.RegularExpressions.Regex.Replace(resultado, "[íìîï]", "i")
        resultado = System.Text.RegularExpressions.Regex.Replace(resultado, "[óòôõö]", "o")
        resultado = System.Text.RegularExpressions.Regex.Replace(resultado, "[úùûü]", "u")
        resultado = System.Text.RegularExpressions.Regex.Replace(resultado, "[ç]", "c")

        Return resultado
    End Function
    ''' <summary>
    ''' Returns the "line;barcode;digit" string for bank code 104. It returns Nothing after showing
    ''' a message if any step raises an error or the validation returns Nothing.
    ''' </summary>
    Function fRetornaNossoNumeroLinhaDigitavelCodBarrasSIGCB(ByVal strNumCooperativa As String, _
                                       ByVal sNumCliente As String, _
                                       ByVal sQtdeParcelas As String, _
                                       ByVal sModalidade As String, _
                                       ByVal iTipoFormulario As Integer, _
                                       ByVal dVencimento As Date, _
                                       ByVal sValorDocumento As Double)

        ' If an error occurs before the UPDATE, the stored counter is not advanced.
        On Error GoTo trataErro

        ' These are modulo-11 weights that run 2 to 9 from the rightmost digit. They are used for
        ' the 17-digit nosso número and for the 24-digit free field.
        Const strNossoNumero = "29876543298765432"
        Const strFatorPreencherCliente = "765432"
        Const strCodigoBarras = "987654329876543298765432"
        Dim ldiff As Long
        ' Due-date factor base. The Date literals are converted using the current culture, so they
        ' assume day/month order.
        Dim dbase As Date = "07/10/1997"
        ' These values sit at positions 10, 21, 32 and 33 of the line as placeholders.
        ' ValidaLinhaDigitavelCodBarrasSIGCB overwrites them with the three field digits and the
        ' barcode digit.
        Dim iParcela1, iParcela2, iParcela3, iParcela4
        iParcela1 = 1
        iParcela2 = 2
        iParcela3 = 3
        iParcela4 = 4

        Dim entAtualizaBancoDados As New entidadeAtualizaBancoDados
        Dim repAtualizaBancoDados As New repositorioAtualizaBancoDados

        Dim sBarcodingSignG2a As String
        Dim sCodigoIa As String = ""

        Dim iCounter, iSoma1, iDiv1, iDiv1a, iDig1, iSoma2, iDiv2, iProdSign1, iSoma3a, iDiv3a As Integer
        Dim iDig2, iDig3a As String

        Dim sLinhaDigitavelNotificacao As String = ""

        ' Only the first 7 characters of the client number, without hyphens, are used. They must
        ' all be digits, or CInt raises an error.
        sNumCliente = Replace(sNumCliente, "-", "")
        sNumCliente = Mid(sNumCliente, 1, 7)

        ' From this due date on, the factor counts from the later base, so 22/02/2025 yields 1000
        ' rather than 10000. This keeps the factor at four digits.
        If dVencimento >= "22/02/2025" Then
            dbase = "29/05/2022"
        End If

        Dim sNossoNumero As String

        ' The counter must be numeric once the separators are removed. The Replace calls strip
        ' hyphens, slashes and backslashes only.
        sNossoNumero = GetConfig("nosso.numero.banco.faturas.boleto.sigcb", , , "")
        sNossoNumero = Replace(sNossoNumero, "-", "")
        sNossoNumero = Replace(sNossoNumero, "/", "")
        sNossoNumero = Replace(sNossoNumero, "\", "")

        Dim sNossoNumeroDB As String
        Dim sNossoNumeroOriginal As String

        sNossoNumeroDB = sNossoNumero
        ' The unpadded counter is kept so that the UPDATE can store the value plus one.
        sNossoNumeroOriginal = sNossoNumero

        Dim sValor As String
        ' The amount is written in cents. For example, 1234.56 becomes "1.234,56" or "1,234.56",
        ' then "123456" once both separators are removed, and is then sent to PreparaCampo with
        ' width 10 and fill "0".
        sValor = Format(sValorDocumento, "#,##0.00")
        sValor = Replace(Replace(sValor, ".", ""), ",", "")
        sValor = PreparaCampo(sValor, 0, 10, "0")

        Dim sNCliente As String
        sNCliente = PreparaCampo(sNumCliente, 0, 7, "0")

        ' NOSSO NUMERO ajustado 17 posicoes 
        sNossoNumero = "14" & PreparaCampo(sNossoNumero, 0, 15, "0")
        ' This prefixes "14" to the 15-position counter to give the 17-digit value used below.
        sBarcodingSignG2a = sNossoNumero

        'REALIZA O CALCULO DO DIGITO 1
        iSoma1 = 0
        ' Each of the 17 digits is multiplied by its weight and the products are summed. The digit
        ' is 11 minus the sum mod 11.
        For iCounter = 1 To 17 ' coloquei 17 pois o nosso numero é o campo 15 e o 16, 17 é o número da parcela 
            iDiv1a = CInt(Mid(sBarcodingSignG2a, iCounter, 1)) * CInt(Mid(strNossoNumero, iCounter, 1))
            iSoma1 = iSoma1 + iDiv1a
        Next iCounter

        iDiv1 = iSoma1 Mod 11
        iDig1 = 11 - iDiv1

        ' A remainder of 0 or 1 gives 11 or 10, and both become 0.
        If iDig1 > 9 Then
            iDig1 = 0 'ZERO
        End If

        Dim sNumeroLinhaDigitavelClienteG2 As String
        Dim iMultG2_ As Integer

        sNumeroLinhaDigitavelClienteG2 = Mid(sNumCliente, 1, 6)

        For iCounter = 1 To 6
            iMultG2_ = CInt(Mid(sNumeroLinhaDigitavelClienteG2, iCounter, 1)) * CInt(Mid(strFatorPreencherCliente, iCounter, 1))
            iSoma2 = iSoma2 + iMultG2_
        Next iCounter

        'REALIZA O CALCULO DO DIGITO 2
        If iSoma2 >= 11 Then
            iDiv2 = iSoma2 Mod 11
            iDig2 = 11 - iDiv2
            If CDbl(iDig2) > CDbl(9) Then
                iDig2 = 0
            End If
        Else
            iDig2 = 11 - iSoma2
            If CDbl(iDig2) > CDbl(9) Then
                iDig2 = 0
            End If
        End If

        Dim strCodigoBarras_1 As String

        'REALIZA O CALCULO DO DIGITO 3
        strCodigoBarras_1 = Mid(sNumCliente, 1, 7) & Mid(sBarcodingSignG2a, 3, 3) & Mid(sBarcodingSignG2a, 1, 1) & Mid(sBarcodingSignG2a, 6, 3) & Mid(sBarcodingSignG2a, 2, 1) & Mid(sBarcodingSignG2a, 9, 9)

        ' strCodigoBarras_1 holds the 7 client digits followed by the nosso número in the order
        ' 3–5, 1, 6–8, 2, 9–17. For "14000000000000123" that gives "000" "1" "000" "4"
        ' "000000123", 24 digits in all. Each digit is weighted with strCodigoBarras.
        For iCounter = 1 To 24
            iProdSign1 = CInt(Mid(strCodigoBarras_1, iCounter, 1)) * CInt(Mid(strCodigoBarras, iCounter, 1))
            iSoma3a = iSoma3a + iProdSign1
        Next iCounter

        ' Both branches give 11 minus the remainder, because a sum below 11 is its own remainder.
        ' A result of 10 or 11 becomes 0.
        If iSoma3a >= 11 Then
            iDiv3a = iSoma3a Mod 11
            iDig3a = 11 - iDiv3a
            If CDbl(iDig3a) > CDbl(9) Then
                iDig3a = 0
            End If
        Else
            iDig3a = 11 - iSoma3a
            If CDbl(iDig3a) > CDbl(9) Then
                iDig3a = 0
            End If
        End If
        '===========================================

        ldiff = DateDiff(DateInterval.Day, dbase, dVencimento)

        Dim sCodBarrasT As String

        ' Barcode layout: bank (1–3), currency (4), check digit (5), factor (6–9), cents (10–19),
        ' and a 25-digit free field (20–44) made of client, reordered nosso número and iDig3a.
        sCodBarrasT = "104"
        sCodBarrasT = sCodBarrasT & "9"
        ' "X" holds position 5 until ValidaLinhaDigitavelCodBarrasSIGCB computes the barcode digit
        ' and replaces it.
        sCodBarrasT = sCodBarrasT & "X" 'DAC de barras
        ' ldiff is appended without padding, so the 44-digit layout assumes the factor has exactly
        ' four digits.
        sCodBarrasT = sCodBarrasT & CStr(ldiff)
        sCodBarrasT = sCodBarrasT & CStr(sValor)
        sCodBarrasT = sCodBarrasT & sNCliente
        'Parte do NN Numero nosso número
        sCodBarrasT = sCodBarrasT & Mid(sBarcodingSignG2a, 3, 3)
        sCodBarrasT = sCodBarrasT & Mid(sBarcodingSignG2a, 1, 1)
        sCodBarrasT = sCodBarrasT & Mid(sBarcodingSignG2a, 6, 3)
        sCodBarrasT = sCodBarrasT & Mid(sBarcodingSignG2a, 2, 1)
        sCodBarrasT = sCodBarrasT & Mid(sBarcodingSignG2a, 9, 9)
        sCodBarrasT = sCodBarrasT & CStr(iDig3a)

        ' The line is built from slices of the barcode: bank and currency, free field 20–24,
        ' placeholder 1, 25–34, placeholder 2, 35–44, placeholders 3 and 4, then the factor and
        ' the cents. That is 47 characters.
        sBarcodingSignG2a = "104" 'CodigoBanco ( Fornecido pelo Sigcb )
        sBarcodingSignG2a = sBarcodingSignG2a & "9" 'Moeda REAL
        sBarcodingSignG2a = sBarcodingSignG2a & Mid(sCodBarrasT, 20, 5) ' CAMPO 1

        sBarcodingSignG2a = sBarcodingSignG2a & iParcela1

        sBarcodingSignG2a = sBarcodingSignG2a & Mid(sCodBarrasT, 25, 10) ' CAMPO 2

        sBarcodingSignG2a = sBarcodingSignG2a & iParcela2

        sBarcodingSignG2a = sBarcodingSignG2a & Mid(sCodBarrasT, 35, 10) ' CAMPO 3

        sBarcodingSignG2a = sBarcodingSignG2a & iParcela3

        sBarcodingSignG2a = sBarcodingSignG2a & iParcela4

        sBarcodingSignG2a = sBarcodingSignG2a & Mid(sCodBarrasT, 6, 4)
        sBarcodingSignG2a = sBarcodingSignG2a & Mid(sCodBarrasT, 10, 10)

        sLinhaDigitavelNotificacao = ValidaLinhaDigitavelCodBarrasSIGCB(sBarcodingSignG2a, sCodBarrasT, iDig1)
        ' ValidaLinhaDigitavelCodBarrasSIGCB returns Nothing only after its error handler runs.
        ' Exiting here leaves the counter unchanged and returns Nothing.
        If sLinhaDigitavelNotificacao Is Nothing Then Exit Function

        ' + binds tighter than &, so the incremented number is what gets concatenated. For
        ' example, "000123" is stored as 124, without leading zeros. A counter beyond the Integer
        ' range raises an error.
        sCodigoIa = "UPDATE configuracoes SET valor = " & CInt(sNossoNumeroOriginal) + 1 & ", valor_padrao = " & CInt(sNossoNumeroOriginal) + 1 & " WHERE nome = 'nosso.numero.banco.faturas.boleto.sigcb'"

        entAtualizaBancoDados.QUERY_NAME = sCodigoIa
        repAtualizaBancoDados.Execute(entAtualizaBancoDados)

        fRetornaNossoNumeroLinhaDigitavelCodBarrasSIGCB = sLinhaDigitavelNotificacao

Bye:
        Exit Function

trataErro:
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: fRetornaNossoNumeroLinhaDigitavelCodBarrasSIGCB", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Function
    ''' <summary>
    ''' Takes the 47-character line with placeholders and the 44-character barcode with "X" at
    ''' position 5. It computes three modulo-10 field digits and one modulo-11 barcode digit, and
    ''' returns "line;barcode;iDigitoNossoNumero".
    ''' </summary>
    Function ValidaLinhaDigitavelCodBarrasSIGCB(ByVal linhadigitavel As String, ByVal sCodBarras As String, ByVal iDigitoNossoNumero As Integer) As String

        On Error GoTo trataErro

        ' The weights alternate 2 and 1 so that each field's rightmost digit gets 2. The zeros at
        ' positions 10 and 21 fall on the placeholders, which the loops skip anyway.
        Const strFator2pCod = "2121212120121212121201212121212"
        Const strFatorPreencherCliente = "43290876543298765432987654329876543298765432"

        Dim iProd As Integer

        Dim iSoma As Integer
        Dim sDiv As Integer
        Dim iCounter As Integer

        Dim sCampo1, sCampo2, sCampo3, sCampo4, sCampo5, sCampoComplemento As String

        sCampoComplemento = "0"

        iSoma = 0

        For iCounter = 1 To 9

            ' When a product has two digits, the digits are added instead. For example, 7×2=14
            ' adds 5.
            iProd = CInt(Mid(linhadigitavel, iCounter, 1)) * CInt(Mid(strFator2pCod, iCounter, 1))
            If iProd >= 10 Then
                iSoma = iSoma + CLng(Mid(iProd, 1, 1)) + CLng(Mid(iProd, 2, 1))
            Else
                iSoma = iSoma + iProd
            End If

        Next iCounter

        ' The field digit is the gap between Multiplo10(iSoma) and the sum itself. It replaces
        ' placeholder 1 (position 10), and the next two fields replace positions 21 and 32.
        sDiv = Multiplo10(iSoma)
        sDiv = sDiv - iSoma

        sCampo1 = Mid(linhadigitavel, 1, 9) & sDiv

        iSoma = 0

        For iCounter = 11 To 20

            iProd = CInt(Mid(linhadigitavel, iCounter, 1)) * CInt(Mid(strFator2pCod, iCounter, 1))
            If iProd >= 10 Then
                iSoma = iSoma + CLng(Mid(iProd, 1, 1)) + CLng(Mid(iProd, 2, 1))
            Else
                iSoma = iSoma + iProd
            End If

        Next iCounter

        sDiv = Multiplo10(iSoma)
        sDiv = sDiv - iSoma

        sCampo2 = Mid(linhadigitavel, 11, 10) & sDiv

        iSoma = 0

        For iCounter = 22 To 31

            iProd = CInt(Mid(linhadigitavel, iCounter, 1)) * CInt(Mid(strFator2pCod, iCounter, 1))
            If iProd >= 10 Then
                iSoma = iSoma + CLng(Mid(iProd, 1, 1)) + CLng(Mid(iProd, 2, 1))
            Else
                iSoma = iSoma + iProd
            End If

        Next iCounter

        sDiv = Multiplo10(iSoma)
        sDiv = sDiv - iSoma

        sCampo3 = Mid(linhadigitavel, 22, 10) & sDiv

        sCampo4 = sCampoComplemento & Mid(linhadigitavel, 34, 14)

        sCampo5 = sCampo1 & sCampo2 & sCampo3 & sCampo4

        'REALIZA O CALCULO DO BARRAS
        iSoma = 0

        For iCounter = 1 To 44

            ' Position 5 is the "X" placeholder. Skipping it avoids CInt("X") and keeps that
            ' position out of the sum.
            If iCounter <> 5 Then

                iProd = CInt(Mid(sCodBarras, iCounter, 1)) * CInt(Mid(strFatorPreencherCliente, iCounter, 1))
                iSoma = iSoma + iProd

            End If

        Next iCounter

        ' Remainders 0 and 1 give 11 and 10, which become 1. Every other remainder gives a digit
        ' from 2 to 9.
        sDiv = 11 - (iSoma Mod 11)

        If sDiv < 1 Or sDiv > 9 Then
            sDiv = 1
        End If

        ' The barcode digit becomes the fourth field and replaces placeholder 4, followed by the
        ' factor and cents from positions 34–47.
        sCampo4 = CStr(sDiv) & Mid(linhadigitavel, 34, 14)

        sCampo5 = sCampo1 & sCampo2 & sCampo3 & sCampo4

        ' Only the placeholder can be an "X", since every other position passed CInt.
        sCodBarras = Replace(sCodBarras, "X", CStr(sDiv))

        ' Callers split this result on ";".
        ValidaLinhaDigitavelCodBarrasSIGCB = sCampo5 & ";" & sCodBarras & ";" & iDigitoNossoNumero

Bye:
        Exit Function

trataErro:
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ValidaLinhaDigitavelCodBarrasSIGCB", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Function
    ''' <summary>
    ''' Returns the trimmed nrbco of the Bancos row matching ban_id. It returns "" when there is no
    ''' row or the value is null, and Nothing after an error message.
    ''' </summary>
    Function fRetornaBancoImpFat(sBanco As String) As String
        On Error GoTo trataErro

        Dim entitAtBD As New entidadeAtualizaBancoDados
        Dim repAtBD As New repositorioAtualizaBancoDados
        Dim dtInfo As DataTable

        Dim QueryString As String = ""

        ' Doubling single quotes keeps the value inside the SQL string literal.
        QueryString = "SELECT nrbco FROM Bancos WHERE ban_id = '" & Replace(sBanco, "'", "''") & "'"

        'Configura o Nome da Query Criada
        entitAtBD.QUERY_NAME = QueryString

        'Executa a Query
        dtInfo = repAtBD.Consultar(entitAtBD)

        If dtInfo.Rows.Count > 0 Then
            ' If several rows match, the last one read wins.
            For Each dr As DataRow In dtInfo.Rows
                fRetornaBancoImpFat = Trim(IIf(IsDBNull(dr("nrbco")), "", dr("nrbco")))
            Next
        Else
            fRetornaBancoImpFat = ""
        End If

        fRetornaBancoImpFat = fRetornaBancoImpFat

        Exit Function
trataErro:
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: fRetornaBancoImpFat", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Function

    ''' <summary>
    ''' Builds the same "line;barcode;digit" output for bank code 341, using wallet 109, an 8-digit
    ''' nosso número and the agency and account read from configuration.
    ''' </summary>
    Function fRetornaNossoNumeroLinhaDigitavelCodBarrasITAU(ByVal strNumCooperativa As String, _
                                       ByVal sNumCliente As String, _
                                       ByVal sQtdeParcelas As String, _
                                       ByVal sModalidade As String, _
                                       ByVal iTipoFormulario As Integer, _
                                       ByVal dVencimento As Date, _
                                       ByVal sValorDocumento As Double)

        On Error GoTo trataErro

        Const strFator = "12121212121212121212"
        Const strFatorPreencherCliente = "765432"
        Const strCodigoBarras = "987654329876543298765432"
        Dim ldiff As Long
        Dim dbase As Date = "07/10/1997"
        Dim iParcela1, iParcela2, iParcela3, iParcela4
        iParcela1 = 1
        iParcela2 = 2
        iParcela3 = 3
        iParcela4 = 4

        Dim BD As New entidadeAtualizaBancoDados
        Dim rp As New repositorioAtualizaBancoDados

        Dim sCodBarras, sBarcodingSignG2a, sCodigoIa As String

        Dim iCounter, iSoma1, iDiv1, iDiv1a, iDig1 As Integer

        Dim sLinhaDigitavelNotificacao As String

        Dim sAgenciaCodBeneficiario, _
            sNumeroContaCorrente, _
            sCarteira, _
            sDigitoVerificador As String

        ' Only the first 4 characters of the configured agency are used.
        sAgenciaCodBeneficiario = GetConfig("agencia.codbeneficiario.banco.faturas.boleto.itau", , , "")
        sAgenciaCodBeneficiario = Mid(sAgenciaCodBeneficiario, 1, 4)

        sNumeroContaCorrente = GetConfig("numero.conta.corrente.itau", , , "")
        sNumeroContaCorrente = Replace(sNumeroContaCorrente, "-", "")
        ' The last character of the account, after the hyphen is removed, is treated as the
        ' account check digit. The first 5 characters are the account number.
        sDigitoVerificador = Right(sNumeroContaCorrente, 1)

        sCarteira = "109"
        sCodBarras = "198"

        sNumCliente = Replace(sNumCliente, "-", "")
        sNumCliente = Mid(sNumCliente, 1, 7)


        If dVencimento >= "22/02/2025" Then
            dbase = "29/05/2022"
        End If

        Dim sNossoNumero As String

        sNossoNumero = GetConfig("nosso.numero.banco.faturas.boleto.itau", , , "")
        sNossoNumero = Replace(sNossoNumero, "-", "")
        sNossoNumero = Replace(sNossoNumero, "/", "")
        sNossoNumero = Replace(sNossoNumero, "\", "")

        Dim sNossoNumeroDB As String
        Dim sNossoNumeroOriginal As String

        sNossoNumeroDB = sNossoNumero
        sNossoNumeroOriginal = sNossoNumero

        Dim sValor As String
        sValor = Format(sValorDocumento, "#,##0.00")
        sValor = Replace(Replace(sValor, ".", ""), ",", "")
        sValor = PreparaCampo(sValor, 0, 10, "0")

        Dim sNCliente As String
        sNCliente = PreparaCampo(sNumCliente, 0, 7, "0")

        ' NOSSO NUMERO ajustado 
        sNossoNumero = PreparaCampo(sNossoNumero, 0, 8, "0")
        ' The 20 digits are agency (4), account (5), wallet (3) and nosso número (8). They are
        ' weighted 1,2 alternately from the left for the modulo-10 digit.
        sBarcodingSignG2a = sAgenciaCodBeneficiario & Mid(sNumeroContaCorrente, 1, 5) & sCarteira & sNossoNumero

        'REALIZA O CALCULO DO DIGITO 1
        iSoma1 = 0
        For iCounter = 1 To 20
            iDiv1a = CInt(Mid(sBarcodingSignG2a, iCounter, 1)) * CInt(Mid(strFator, iCounter, 1))
            ' A two-digit product is replaced by the sum of its digits, so 8×2=16 counts as 7.
            If Len(CStr(iDiv1a)) = 2 Then
                Dim sdezena1 As String = Mid(CStr(iDiv1a), 1, 1)
                Dim sdezena2 As String = Mid(CStr(iDiv1a), 2, 1)

                iDiv1a = CInt(sdezena1) + CInt(sdezena2)
            End If

            iSoma1 = iSoma1 + iDiv1a
        Next iCounter

        iDiv1 = iSoma1 Mod 10

        ' For example, a sum of 37 leaves 7, which gives digit 3. A sum ending in 0 gives 0.
        If iDiv1 = 0 Then
            iDig1 = 0
        Else
            iDig1 = 10 - iDiv1
        End If

        ldiff = DateDiff(DateInterval.Day, dbase, dVencimento)

        ' The 44-digit barcode is bank, currency, "X", factor, cents, wallet, nosso número, iDig1,
        ' agency, account (5), account digit and "000".
        sCodBarras = "341" ' CodigoBanco
        sCodBarras = sCodBarras & "9"   ' Moeda REAL
        sCodBarras = sCodBarras & "X"
        'REALZA O FATOR VENCIMENTO
        sCodBarras = sCodBarras & ldiff
        sCodBarras = sCodBarras & CStr(sValor)
        sCodBarras = sCodBarras & sCarteira
        ' Parte do NN Numero nosso número
        sCodBarras = sCodBarras & sNossoNumero
        sCodBarras = sCodBarras & iDig1
        sCodBarras = sCodBarras & sAgenciaCodBeneficiario
        sCodBarras = sCodBarras & Mid(sNumeroContaCorrente, 1, 5)
        sCodBarras = sCodBarras & sDigitoVerificador
        sCodBarras = sCodBarras & "000"

        ' The line layout puts placeholders 1 to 4 at positions 10, 21, 32 and 33 only when
        ' sNumeroContaCorrente is exactly 6 characters long and the factor has four digits.
        sBarcodingSignG2a = "341" 'CodigoBanco
        sBarcodingSignG2a = sBarcodingSignG2a & "9" 'Moeda REAL
        'Codigo Carteira
        sBarcodingSignG2a = sBarcodingSignG2a & sCarteira
        'NOSSO NUMERO 1 a 2 posicao
        sBarcodingSignG2a = sBarcodingSignG2a & Mid(sNossoNumero, 1, 2)

        sBarcodingSignG2a = sBarcodingSignG2a & iParcela1

        sBarcodingSignG2a = sBarcodingSignG2a & Mid(sNossoNumero, 3)
        sBarcodingSignG2a = sBarcodingSignG2a & iDig1

        sBarcodingSignG2a = sBarcodingSignG2a & Mid(sAgenciaCodBeneficiario, 1, 3)

        sBarcodingSignG2a = sBarcodingSignG2a & iParcela2

        sBarcodingSignG2a = sBarcodingSignG2a & Mid(sAgenciaCodBeneficiario, 4)

        sBarcodingSignG2a = sBarcodingSignG2a & sNumeroContaCorrente
        sBarcodingSignG2a = sBarcodingSignG2a & "000"

        sBarcodingSignG2a = sBarcodingSignG2a & iParcela3

        sBarcodingSignG2a = sBarcodingSignG2a & iParcela4

        sBarcodingSignG2a = sBarcodingSignG2a & ldiff
        sBarcodingSignG2a = sBarcodingSignG2a & sValor


        ' The 47-character line, the barcode with its "X", and iDig1 are handed to
        ' ValidaLinhaDigitavelCodBarras.
        sLinhaDigitavelNotificacao = ValidaLinhaDigitavelCodBarras(sBarcodingSignG2a, sCodBarras, iDig1)

        ' The counter is advanced here whatever ValidaLinhaDigitavelCodBarras returned. The + is
        ' evaluated before the &, as in the SIGCB routine.
        sCodigoIa = "UPDATE configuracoes SET valor = " & CInt(sNossoNumeroOriginal) + 1 & ", valor_padrao = " & CInt(sNossoNumeroOriginal) + 1 & " WHERE nome = 'nosso.numero.banco.faturas.boleto.itau'"
        BD.QUERY_NAME = sCodigoIa
        rp.Execute(BD)

        fRetornaNossoNumeroLinhaDigitavelCodBarrasITAU = sLinhaDigitavelNotificacao

Bye:
        Exit Function
trataErro:
        MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: fRetornaNossoNumeroLinhaDigitavelCodBarrasITAU", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Function

End Module
