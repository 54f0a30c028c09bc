' Builds a slip registration in three steps that the caller runs in order. GerarJwtToken signs an
' RS256 assertion from one clock reading, GerarToken exchanges that assertion for a token, and
' IncluirBoleto sends the slip with that assertion's JTI and TIMESTAMP plus the token. The class
' keeps no state between calls and each method makes its own client object, so the caller must
' carry the assertion, nonce, timestamp and token from one step to the next. Only IncluirBoleto
' reads the reply, mapping a parsed result onto the screen entity and a missing one onto
' SemRetorno.
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports dalmera.Bancos.Bradesco
Imports dalmera.Bancos.Bradesco.Entidade
Imports dalmera.Bancos.Bradesco.Helpers
Imports dalmera.ENTIDADE
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace RegraNegocio
    ''' <summary>
    ''' Bradesco's slip registration for the screens: the signed JWT assertion that buys the token, the token,
    ''' and the signed slip request through 001's clients. A refused call (001 answers "") gives MENSAGEM
    ''' regraNegocioSicoob.SemRetorno.
    ''' </summary>
    Public Class regraNegocioBradesco

        ''' <summary>
        ''' A JWT (RS256) signed with the certificate's private key for the token request: aud, sub (the client
        ''' id), iat, exp (an hour later) and jti (milliseconds since 1970, the nonce that the slip request signs
        ''' again with TIMESTAMP). The certificate goes in the x5c header so the server can check the signature.
        ''' </summary>
        Public Function GerarJwtToken(aud As String, clientId As String, certificado As X509Certificate2) As entidadeJwtTokenBradesco
            ' A single clock reading feeds iat, jti and the timestamp, so all three describe the
            ' same instant.
            Dim agora As DateTimeOffset = DateTimeOffset.Now
            ' CLng rounds the fractional milliseconds to a whole number. The timestamp format has
            ' no fraction of a second and ends with the local offset from zzz, such as -03:00.
            Dim assinada As New SignedAssertion With {
                .Iat = UnixEpochHelper.GetSecondsSince(agora),
                .Jti = CLng((agora - UnixEpochHelper.Value).TotalMilliseconds),
                .Timestamp = agora.ToString("yyyy-MM-dd'T'HH:mm:sszzz")
            }
            ' Exp is set after the initializer because it reads Iat. It lies 3600 seconds after
            ' iat, so an assertion older than an hour is past its exp and a new one must be made.
            assinada.Exp = assinada.Iat + 3600

            ' In a JWS header, x5c holds standard Base64 of the DER certificate, not Base64Url.
            ' That is why Convert.ToBase64String is used here and Base64Url only for the three
            ' segments.
            Dim cabecalho As New JObject From {{"alg", "RS256"}, {"typ", "JWT"}, {"x5c", New JArray(Convert.ToBase64String(certificado.RawData))}}
            Dim corpo As New JObject From {{"aud", aud}, {"sub", clientId}, {"iat", assinada.Iat}, {"exp", assinada.Exp}, {"jti", assinada.Jti}, {"ver", "1.1"}}
            ' Formatting.None gives compact JSON. The signature covers exactly these two Base64Url
            ' segments joined by a dot, so any change to the header or body after this line would
            ' not match it.
            Dim texto As String = Base64Url(Encoding.UTF8.GetBytes(cabecalho.ToString(Formatting.None))) & "." & Base64Url(Encoding.UTF8.GetBytes(corpo.ToString(Formatting.None)))
            ' The certificate must carry an RSA private key. Otherwise GetRSAPrivateKey returns
            ' Nothing and SignData on the next line throws. Using disposes the key object once the
            ' signature is made.
            Using rsa As RSA = certificado.GetRSAPrivateKey()
                ' SHA-256 with PKCS#1 v1.5 padding is what RS256 names. ASCII is enough because
                ' the signed text holds only Base64Url characters and dots, and the appended
                ' signature is Base64Url too.
                assinada.Assertion = texto & "." & Base64Url(rsa.SignData(Encoding.ASCII.GetBytes(texto), HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1))
            End Using

            ' Iat and Exp stay inside the assertion. The caller gets the assertion for GerarToken,
            ' plus JTI and TIMESTAMP, which match IncluirBoleto's jti and timeStamp parameters in
            ' type.
            Return New entidadeJwtTokenBradesco With {.ASSERTION = assinada.Assertion, .JTI = assinada.Jti, .TIMESTAMP = assinada.Timestamp}
        End Function

        ''' <summary>
        ''' Converts standard Base64 to the URL-safe JWT form: the = padding is dropped, + becomes -
        ''' and / becomes _. For bytes &amp;HFB, &amp;HFF, Convert gives "+/8=" and this returns
        ''' "-_8".
        ''' </summary>
        Private Shared Function Base64Url(bytes As Byte()) As String
            Return Convert.ToBase64String(bytes).TrimEnd("="c).Replace("+"c, "-"c).Replace("/"c, "_"c)
        End Function

        ''' <summary>
        ''' The token string comes back exactly as the client returns it, with no parsing or check
        ''' here.
        ''' </summary>
        Public Function GerarToken(url As String, assertion As String) As String
            Return New TokenBradesco().GerarToken(url, assertion)
        End Function

        ''' <summary>Registers the signed slip; on success the bar code, the line and the PIX copy-and-paste code.</summary>
        Public Function IncluirBoleto(url As String, jti As Long, timeStamp As String, algorithm As String, token As String,
                                      cpfCnpj As String, accessToken As String, certificate As X509Certificate2,
                                      entidadeBoletoHibrido As entidadeBoletoHibrido, tituloCobranca As String,
                                      registrarTitulo As String, codigoUsuario As String, tipoAcesso As String,
                                      codigoPessoaJuridicaContrato As String, tipoContrato As String, numeroContrato As String,
                                      indicadorProdutoCobrancaCarteira As String, numeroContratoAgenciaConta As String,
                                      codigoBanco As String, numeroContratoNegocio As String, tipoRegistro As String,
                                      codigoProdutoCobranca As String, identificadorTipoVencimento As String,
                                      identificadorMoedaTitulo As String, codigoEspecieTitulo As String,
                                      identificadorAceiteDevedorSacado As String, tipoProtestoAutomaticoTitulo As String,
                                      quantidadeDiasAposVencimentoProtestoAutomaticoNegativacao As String,
                                      tipoDecursoProtesto As String, quantidadeDiasDecursoProtesto As String,
                                      formaEmissaoBoleto As String, indicadorPagamentoParcial As String,
                                      quantidadePagamentoParcial As String, percentualJurosMesAposVencimento As String,
                                      valorDiarioJurosAposVencimento As String,
                                      quantidadeDiasAposVencimentoIncidenciaJuros As String,
                                      percentualMultaAposVencimento As String, valorMultaAposVencimento As String,
                                      quantidadeDiasAposVencimentoIncidenciaMulta As String,
                                      primeiroPercentualDesconto As String, primeiroValorDesconto As String,
                                      primeiroDataLimiteDesconto As String, segundoPercentualDesconto As String,
                                      segundoValorDesconto As String, segundoDataLimiteDesconto As String,
                                      terceiroPercentualDesconto As String, terceiroValorDesconto As String,
                                      terceiroDataLimiteDesconto As String, tipoPrazoDescontoBonificacao As String,
                                      percentualDescontoBonificacao As String, valorDescontoBonificacao As String,
                                      dataLimiteDescontoBonificacao As String, valorAbatimentoTitulo As String,
                                      valorIOFTitulo As String, codigoBancoParaDebito As String,
                                      numeroAgenciaParaDebito As String, digitoVerificadorAgenciaParaDebito As String,
                                      numeroContaParaDebito As String, codigoBancoProtesto As String,
                                      numeroAgenciaProtesto As String, faseAtualizacaoQrCode As String,
                                      identificadorRegistroTituloQrCode As String) As entidadeIncluirBoletosBradesco
            ' A fresh entity is made per call. On the failure path only MENSAGEM is set, and the
            ' code fields stay unset.
            Dim retorno As New entidadeIncluirBoletosBradesco
            ' Every argument is passed by position in the same order as this method's own list.
            ' Since nearly all are String, swapping two still compiles but sends a value under the
            ' wrong field, so both lists must change together.
            Dim json As String = New BoletoBradesco().IncluirBoleto(url, jti, timeStamp, algorithm, token, cpfCnpj, accessToken,
                                                                  certificate, entidadeBoletoHibrido, tituloCobranca,
                                                                  registrarTitulo, codigoUsuario, tipoAcesso,
                                                                  codigoPessoaJuridicaContrato, tipoContrato, numeroContrato,
                                                                  indicadorProdutoCobrancaCarteira, numeroContratoAgenciaConta,
                                                                  codigoBanco, numeroContratoNegocio, tipoRegistro,
                                                                  codigoProdutoCobranca, identificadorTipoVencimento,
                                                                  identificadorMoedaTitulo, codigoEspecieTitulo,
                                                                  identificadorAceiteDevedorSacado, tipoProtestoAutomaticoTitulo,
                                                                  quantidadeDiasAposVencimentoProtestoAutomaticoNegativacao,
                                                                  tipoDecursoProtesto, quantidadeDiasDecursoProtesto,
                                                                  formaEmissaoBoleto, indicadorPagamentoParcial,
                                                                  quantidadePagamentoParcial, percentualJurosMesAposVencimento,
                                                                  valorDiarioJurosAposVencimento,
                                                                  quantidadeDiasAposVencimentoIncidenciaJuros,
                                                                  percentualMultaAposVencimento, valorMultaAposVencimento,
                                                                  quantidadeDiasAposVencimentoIncidenciaMulta,
                                                                  primeiroPercentualDesconto, primeiroValorDesconto,
                                                                  primeiroDataLimiteDesconto, segundoPercentualDesconto,
                                                                  segundoValorDesconto, segundoDataLimiteDesconto,
                                                                  terceiroPercentualDesconto, terceiroValorDesconto,
                                                                  terceiroDataLimiteDesconto, tipoPrazoDescontoBonificacao,
                                                                  percentualDescontoBonificacao, valorDescontoBonificacao,
                                                                  dataLimiteDescontoBonificacao, valorAbatimentoTitulo,
                                                                  valorIOFTitulo, codigoBancoParaDebito, numeroAgenciaParaDebito,
                                                                  digitoVerificadorAgenciaParaDebito, numeroContaParaDebito,
                                                                  codigoBancoProtesto, numeroAgenciaProtesto,
                                                                  faseAtualizacaoQrCode, identificadorRegistroTituloQrCode)
            ' The raw reply is read into IncluirBoletosResult. The Nothing check that follows is
            ' the only failure test in this method.
            Dim resultado As IncluirBoletosResult = respostaBanco.Ler(Of IncluirBoletosResult)(json)
            If resultado Is Nothing Then
                retorno.MENSAGEM = regraNegocioSicoob.SemRetorno
                Return retorno
            End If
            ' MENSAGEM takes whatever text the reply carries in mensagem, so the screen shows the
            ' bank's wording rather than a fixed success message.
            retorno.MENSAGEM = resultado.mensagem
            ' The three codes are copied as the reply holds them, with no trimming or validation.
            retorno.CODIGOBARRANUMERICO = resultado.codBarras10
            retorno.LINHADIGITAVEL = resultado.linhaDig10
            retorno.QRCODEURL = resultado.wqrcdPdraoMercd
            Return retorno
        End Function
    End Class
End Namespace
