' Requests a hybrid boleto (bank slip plus PIX payment code) from one of four banks (Sicoob, Banco
' do Brasil, Bradesco or Caixa Econômica) and stores what the bank sends back against the invoice
' described by an entidadeBoletoHibrido. Each public function follows the same path: read
' credentials and billing parameters with GetConfig, get an access token from the bank's
' business-rule class, call IncluirBoleto, then persist the results. The PIX code goes in as a new
' row through repositorioNfPix and the bar code and digitable line go into the invoice through
' repositorioNf.Update_CodBarrasPix. Nothing is persisted when the caller passes transicao = True
' or when the bank response carries a MENSAGEM. Every function returns an empty string on success
' and a user-facing error text otherwise, and none lets an exception escape.
Imports System.Security.Cryptography.X509Certificates
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.BLL
Imports dalmera.ENTIDADE


''' <summary>
''' Holds no fields; each function builds its own business-rule and repository objects per call, so
''' calls share state only through the configuration store, which three of them also write to.
''' </summary>
Public Class classAPIBoletoHibrido

    ''' <summary>
    ''' Sicoob variant; unlike the others it takes typeScope from the caller, uses it both to
    ''' request the token and as the stored TYPESCOPE, and only persists results when the response
    ''' STATUS is 200.
    ''' </summary>
    Function GerarCodBarrasEPixSicoob(ByRef objBoletoHibrido As entidadeBoletoHibrido, ByRef intIdBanco As Integer, ByRef transicao As Boolean, ByRef typeScope As String) As String

        ' Stays empty unless the Sicoob response carries a message or an exception is caught, so
        ' an empty return means the boleto was accepted.
        Dim msgErro As String = String.Empty
        Dim url_token_sicoob As String = String.Empty
        Dim clientId_sicoob As String = String.Empty
        Dim private_key_path_sicoob As String = String.Empty
        Dim password_private_key_sicoob As String = String.Empty
        Dim trusted_server_path_sicoob As String = String.Empty
        Dim url_gerar_boleto_sicoob As String = String.Empty

        Dim numeroContrato As Integer = 0
        Dim modalidade As Integer = 0
        Dim nCtaCorrente As Integer = 0
        Dim especieDocumento As String = String.Empty
        Dim numeroParcela As Integer = 0
        Dim tipoDesconto As Integer = 0
        Dim tipoMulta As Integer = 0
        Dim tipoJurosMora As Integer = 0
        Dim identificacaoEmissaoBoleto As Integer = 0
        Dim identificacaoDistribuicaoBoleto As Integer = 0
        Dim access_token_sicoob As String = String.Empty

        Try
            Dim objSicoobRN As New RegraNegocio.regraNegocioSicoob
            Dim objResponseBoletoSicoob As New entidadeIncluirBoletosSicoob
            Dim objNfBusca As New entidadeNf
            Dim objNfRepositorio As New Repositorio.repositorioNf
            Dim objNfTransicao As New entidadeNfTransicao
            Dim objNfTransicaoRepositorio As New Repositorio.repositorioNfTransicao
            Dim objNfPix As New entidadeNfPix
            Dim objNfPixRepositorio As New Repositorio.repositorioNfPix
            Dim objNfPixTransicao As New entidadeNfTransicaoPix
            Dim objNfPixTransicaoRepositorio As New Repositorio.repositorioNfTransicaoPix

            ' Connection settings are read as plain strings; the certificate path, its password
            ' and the trusted server path are handed to the token call, and the certificate path
            ' and password are handed to IncluirBoleto as well.
            url_token_sicoob = GetConfig("URL.TOKEN.SICOOB", Nothing, Nothing, "")
            clientId_sicoob = GetConfig("CLIENTID.SICOOB", Nothing, Nothing, "")
            private_key_path_sicoob = GetConfig("PATH.CERTIFICADO.SICOOB", Nothing, Nothing, "")
            password_private_key_sicoob = GetConfig("PASSWORD.CERTIFICADO.SICOOB", Nothing, Nothing, "")
            trusted_server_path_sicoob = GetConfig("PATH.CERTIFICADO.TRUSTEDSERVER.SICOOB", Nothing, Nothing, "")

            url_gerar_boleto_sicoob = GetConfig("URL.GERARBOLETO.SICOOB", Nothing, Nothing, "")

            ' These Convert.ToInt32 calls throw on a setting that is not a valid integer; the
            ' exception is caught below and reported as a Sicoob connection failure, before any
            ' token is requested.
            numeroContrato = Convert.ToInt32(GetConfig("NUMEROCONTRATO.GERARBOLETO.SICOOB", Nothing, Nothing, ""))
            modalidade = Convert.ToInt32(GetConfig("MODALIDADE.GERARBOLETO.SICOOB", Nothing, Nothing, ""))
            ' The account number setting may be stored with a dash before the check digit;
            ' removing it makes the value parse, for example "12345-6" becomes "123456" and then
            ' the integer 123456.
            nCtaCorrente = Convert.ToInt32(Convert.ToString(GetConfig("NUMEROCONTACORRENTE.GERARBOLETO.SICOOB", Nothing, Nothing, "")).Replace("-", ""))
            especieDocumento = GetConfig("ESPECIEDOCUMENTO.GERARBOLETO.SICOOB", Nothing, Nothing, "")

            ' CInt is used here instead of Convert.ToInt32; for a numeric string both give an
            ' integer, but CInt rounds a fractional value such as "1.5" instead of rejecting it.
            numeroParcela = CInt(GetConfig("NUMEROPARCELA.GERARBOLETO.SICOOB", Nothing, Nothing, ""))
            tipoDesconto = Convert.ToInt32(GetConfig("TIPODESCONTO.GERARBOLETO.SICOOB", Nothing, Nothing, ""))
            tipoMulta = Convert.ToInt32(GetConfig("TIPOMULTA.GERARBOLETO.SICOOB", Nothing, Nothing, ""))
            tipoJurosMora = Convert.ToInt32(GetConfig("TIPOJUROSMORA.GERARBOLETO.SICOOB", Nothing, Nothing, ""))
            identificacaoEmissaoBoleto = Convert.ToInt32(GetConfig("IDENTIFICACAOEMISSAOBOLETO.GERARBOLETO.SICOOB", Nothing, Nothing, ""))
            identificacaoDistribuicaoBoleto = Convert.ToInt32(GetConfig("IDENTIFICACAODISTRIBUICAOBOLETO.GERARBOLETO.SICOOB", Nothing, Nothing, ""))

            ' The token must be obtained first, because IncluirBoleto takes it as its first
            ' argument together with the same client id and certificate settings.
            access_token_sicoob = objSicoobRN.GerarToken(url_token_sicoob, clientId_sicoob, private_key_path_sicoob, password_private_key_sicoob, trusted_server_path_sicoob, typeScope)

            ' All billing parameters read above plus the caller's invoice data go in one call; the
            ' returned entity carries either the PIX code, our number, bar code and digitable
            ' line, or an error MENSAGEM.
            objResponseBoletoSicoob = objSicoobRN.IncluirBoleto(access_token_sicoob, clientId_sicoob, private_key_path_sicoob, password_private_key_sicoob, url_gerar_boleto_sicoob, numeroContrato, modalidade, nCtaCorrente, especieDocumento, tipoDesconto, tipoMulta, tipoJurosMora, numeroParcela, identificacaoEmissaoBoleto, identificacaoDistribuicaoBoleto, objBoletoHibrido)

            ' A blank MENSAGEM is the only success signal checked first; a non-blank one skips all
            ' persistence and goes to the error branch.
            If String.IsNullOrWhiteSpace(objResponseBoletoSicoob.MENSAGEM) Then
                ' When transicao is True the bank call still happens but nothing is written
                ' locally, and the function returns an empty string as on success.
                If transicao = False Then
                    ' The status is checked separately for the PIX insert and for the bar code
                    ' update, so a response with a blank message but a status other than 200
                    ' writes nothing and still returns an empty string.
                    If objResponseBoletoSicoob.STATUS = 200 Then
                        ' The PIX row is only inserted when Sicoob returned a QR code string; a
                        ' boleto without one still gets its bar code written below.
                        If Not String.IsNullOrWhiteSpace(objResponseBoletoSicoob.QRCODE) Then

                            ' IIf maps a database null in the invoice data to an empty month/year
                            ' and a null invoice number to 0, so the row is keyed by GRUPO plus
                            ' these values.
                            objNfPix.MESANO = IIf(IsDBNull(objBoletoHibrido.MESANO), "", objBoletoHibrido.MESANO)
                            objNfPix.GRUPO = objBoletoHibrido.GRUPO
                            objNfPix.NUMNF = IIf(IsDBNull(objBoletoHibrido.NUMNF), 0, objBoletoHibrido.NUMNF)
                            objNfPix.PIXLEITURA = objResponseBoletoSicoob.QRCODE
                            ' The inner IIf turns a database null route into an empty string; the
                            ' outer comparison with Nothing then also treats Nothing or an empty
                            ' route as an empty string, so ROTA is never left as Nothing.
                            objNfPix.ROTA = IIf(IIf(IsDBNull(objBoletoHibrido.ROTA), "", objBoletoHibrido.ROTA) = Nothing, "", objBoletoHibrido.ROTA)
                            ' Sicoob supplies our number in its response, unlike Banco do Brasil
                            ' and Bradesco where it is built locally from a counter.
                            objNfPix.NOSSONUMERO = objResponseBoletoSicoob.NOSSONUMERO
                            objNfPix.BANARREC = intIdBanco
                            objNfPix.BANIDENT = "SICOOB"
                            ' The caller's scope is stored with the PIX row, whereas the other
                            ' three banks always store the fixed text "boletoHibrido".
                            objNfPix.TYPESCOPE = typeScope
                            objNfPixRepositorio.Insert(objNfPix)
                        End If
                    End If

                    ' Runs after the PIX insert, so if the insert throws, the invoice's bar code
                    ' is not updated and the caller gets the connection-failure text.
                    If objResponseBoletoSicoob.STATUS = 200 Then
                        ' Both the bar code and the digitable line must be present; if either is
                        ' blank the invoice is left untouched without any error being returned.
                        If (Not String.IsNullOrWhiteSpace(objResponseBoletoSicoob.CODIGOBARRAS)) And (Not String.IsNullOrWhiteSpace(objResponseBoletoSicoob.LINHADIGITAVEL)) Then

                            objNfBusca.CODBARRA_IMAGEM = objResponseBoletoSicoob.CODIGOBARRAS()
                            objNfBusca.CODBARRA = objResponseBoletoSicoob.LINHADIGITAVEL
                            objNfBusca.NUMNF = IIf(IsDBNull(objBoletoHibrido.NUMNF), 0, objBoletoHibrido.NUMNF)
                            objNfBusca.MESANO = IIf(IsDBNull(objBoletoHibrido.MESANO), "", objBoletoHibrido.MESANO)
                            objNfBusca.GRUPO = objBoletoHibrido.GRUPO

                            ' The numeric bar code goes into CODBARRA_IMAGEM and the digitable
                            ' line into CODBARRA; the invoice is identified by NUMNF, MESANO and
                            ' GRUPO with the same null defaults as the PIX row.
                            objNfRepositorio.Update_CodBarrasPix(objNfBusca)
                        End If
                    End If
                End If

            Else

                ' Only the exact text "Não foi possível realizar operação" gets " - Tente
                ' Novamente" appended, producing "Não foi possível realizar operação - Tente
                ' Novamente"; any other bank message is returned unchanged.
                objResponseBoletoSicoob.MENSAGEM = IIf(objResponseBoletoSicoob.MENSAGEM = "Não foi possível realizar operação", String.Format("{0} - Tente Novamente", objResponseBoletoSicoob.MENSAGEM), objResponseBoletoSicoob.MENSAGEM)
                msgErro = objResponseBoletoSicoob.MENSAGEM

            End If

        Catch ex As Exception
            ' Err.Description holds the caught exception's message, so configuration parse errors,
            ' certificate problems and repository failures are all reported with this same
            ' connection-failure prefix.
            msgErro = String.Format("Fatura não enviada por falha de conexão na api do Sicoob - Tente Novamente {0}", Err.Description)
            Return msgErro
        End Try


        ' Reached both on success, with an empty string, and on a bank-reported error, with the
        ' message set above.
        Return msgErro

    End Function

    ''' <summary>
    ''' Banco do Brasil variant; it numbers each boleto from a persisted counter and stores that
    ''' generated number as our number instead of taking one from the response.
    ''' </summary>
    Function GerarCodBarrasEPixBancoDoBrasil(ByRef objBoletoHibrido As entidadeBoletoHibrido, ByRef intIdBanco As Integer, ByRef transicao As Boolean) As String

        ' Empty on success; set to the bank message or to the connection-failure text otherwise.
        Dim retorno As String = String.Empty
        Dim url_token_banco_brasil As String = String.Empty
        Dim clientId_banco_brasil As String = String.Empty
        Dim clientSecret_banco_brasil As String = String.Empty
        Dim basic_banco_brasil As String = String.Empty
        Dim gwdevaap_key_banco_brasil As String = String.Empty
        Dim url_gerar_boleto_banco_brasil As String = String.Empty

        Dim numeroConvenio As Integer = 0
        Dim numeroCarteira As Integer = 0
        Dim numeroVariacaoCarteira As Integer = 0
        Dim codigoModalidade As Integer = 0
        Dim codigoAceite As String = String.Empty
        Dim codigoTipoTitulo As Integer = 0
        Dim indicadorPermissaoRecebimentoParcial As String = String.Empty
        Dim numeroTituloCliente As String = String.Empty
        Dim numeroTituloClientenSequencial As Long = 0
        Dim numTituloCliente_IDConvenio As String = String.Empty
        Dim indicadorPix As String = String.Empty

        Try
            Dim objBBRN As New RegraNegocio.regraNegocioBancoDoBrasil
            Dim objResponseBoletoBB As New entidadeIncluirBoletosBancoDoBrasil
            Dim objNfBusca As New entidadeNf
            Dim objNfRepositorio As New Repositorio.repositorioNf
            Dim objNfTransicao As New entidadeNfTransicao
            Dim objNfTransicaoRepositorio As New Repositorio.repositorioNfTransicao
            Dim objNfPix As New entidadeNfPix
            Dim objNfPixRepositorio As New Repositorio.repositorioNfPix
            Dim objNfPixTransicao As New entidadeNfTransicaoPix
            Dim objNfPixTransicaoRepositorio As New Repositorio.repositorioNfTransicaoPix
            Dim access_token As String = String.Empty

            ' The token here is requested with the token URL and the BASIC setting only; the
            ' developer application key is sent with the boleto request instead.
            url_token_banco_brasil = GetConfig("URL.TOKEN.BANCODOBRASIL", Nothing, Nothing, "")
            clientId_banco_brasil = GetConfig("CLIENTID.BANCODOBRASIL", Nothing, Nothing, "")
            clientSecret_banco_brasil = GetConfig("CLIENTSECRET.BANCODOBRASIL", Nothing, Nothing, "")
            basic_banco_brasil = GetConfig("BASIC.BANCODOBRASIL", Nothing, Nothing, "")
            gwdevaap_key_banco_brasil = GetConfig("GWDEVAPPKEY.BANCODOBRASIL", Nothing, Nothing, "")
            url_gerar_boleto_banco_brasil = GetConfig("URL.COBRANCA.BANCODOBRASIL", Nothing, Nothing, "")

            ' Any of these integer settings that does not parse throws before the title counter is
            ' read or saved, so a bad setting consumes no sequence number.
            numeroConvenio = Convert.ToInt32(GetConfig("NUMEROCONVENIO.BANCODOBRASIL", Nothing, Nothing, ""))
            numeroCarteira = Convert.ToInt32(GetConfig("NUMEROCARTEIRA.BANCODOBRASIL", Nothing, Nothing, ""))
            numeroVariacaoCarteira = Convert.ToInt32(GetConfig("NUMEROVARIACAOCARTEIRA.BANCODOBRASIL", Nothing, Nothing, ""))
            codigoModalidade = Convert.ToInt32(GetConfig("CODIGOMODALIDADE.BANCODOBRASIL", Nothing, Nothing, ""))
            ' The acceptance code, partial-payment indicator and PIX indicator are passed through
            ' as strings without parsing.
            codigoAceite = GetConfig("CODIGOACEITE.BANCODOBRASIL", Nothing, Nothing, "")
            codigoTipoTitulo = Convert.ToInt32(GetConfig("CODIGOTIPOTITULO.BANCODOBRASIL", Nothing, Nothing, ""))
            indicadorPermissaoRecebimentoParcial = GetConfig("INDICADORPERMISSAORECEBIMENTOPARCIAL.BANCODOBRASIL", Nothing, Nothing, "")

            ' The invoice number becomes the client's own title number in text form; it is sent
            ' separately from the sequential number built below.
            numeroTituloCliente = CStr(objBoletoHibrido.NUMNF)
            ' The stored counter is the last number used; adding 1 gives the number for this
            ' boleto, for example a stored 41 gives 42.
            numeroTituloClientenSequencial = Convert.ToInt64(GetConfig("NUMEROTITULOCLIENTE.BANCODOBRASIL", Nothing, Nothing, "")) + 1
            ' Builds the title number as "000", the agreement number with no padding, and the
            ' sequence padded to ten digits; with agreement 1234567 and sequence 42 the result is
            ' "00012345670000000042".
            numTituloCliente_IDConvenio = String.Format("000{0}{1}", numeroConvenio, Support.Format(CStr(numeroTituloClientenSequencial), "0000000000"))
            ' The new counter value is written back before the token and boleto calls, so a later
            ' failure in those calls still leaves this number used and the next call takes the one
            ' after it.
            SetConfig("NUMEROTITULOCLIENTE.BANCODOBRASIL", "String", CStr(numeroTituloClientenSequencial), "", "", 0)

            ' Read after the counter is saved, so it is the only setting in this function that can
            ' fail without affecting numbering.
            indicadorPix = GetConfig("INDICADORPIX.BANCODOBRASIL", Nothing, Nothing, "")

            ' Token first, then the boleto request, which needs the token, the application key and
            ' the title numbers built above.
            access_token = objBBRN.GerarToken(url_token_banco_brasil, basic_banco_brasil)
            ' The returned entity carries either an error MENSAGEM or the QR code text, numeric
            ' bar code and digitable line used below.
            objResponseBoletoBB = objBBRN.IncluirBoleto(url_gerar_boleto_banco_brasil, access_token, gwdevaap_key_banco_brasil, numeroConvenio, numeroCarteira, numeroVariacaoCarteira, codigoModalidade, codigoAceite, codigoTipoTitulo, indicadorPermissaoRecebimentoParcial, numeroTituloCliente, numTituloCliente_IDConvenio, indicadorPix, objBoletoHibrido)

            ' Unlike Sicoob, no HTTP status is checked here; a blank message alone leads to
            ' persistence.
            If String.IsNullOrWhiteSpace(objResponseBoletoBB.MENSAGEM) Then

                ' With transicao True the counter has still been advanced and the boleto
                ' registered at the bank, but no local row is written.
                If transicao = False Then
                    ' The PIX row depends only on the QR code text; its absence does not stop the
                    ' bar code update below.
                    If (Not String.IsNullOrWhiteSpace(objResponseBoletoBB.QRCODEURL)) Then

                        objNfPix.MESANO = IIf(IsDBNull(objBoletoHibrido.MESANO), "", objBoletoHibrido.MESANO)
                        objNfPix.GRUPO = objBoletoHibrido.GRUPO
                        objNfPix.NUMNF = IIf(IsDBNull(objBoletoHibrido.NUMNF), 0, objBoletoHibrido.NUMNF)
                        objNfPix.PIXLEITURA = objResponseBoletoBB.QRCODEURL
                        objNfPix.ROTA = IIf(IsDBNull(objBoletoHibrido.ROTA), "", objBoletoHibrido.ROTA)
                        ' Our number is the locally built title number, so it matches the counter
                        ' value saved earlier rather than anything read from the response.
                        objNfPix.NOSSONUMERO = numTituloCliente_IDConvenio
                        objNfPix.BANARREC = intIdBanco
                        objNfPix.BANIDENT = "BANCO DO BRASIL"
                        ' Fixed scope text for this bank, since this function takes no scope
                        ' parameter.
                        objNfPix.TYPESCOPE = "boletoHibrido"
                        objNfPixRepositorio.Insert(objNfPix)

                    End If

                    ' Both the numeric bar code and the digitable line must be non-blank for the
                    ' invoice update to run; otherwise the function still returns an empty string.
                    If (Not String.IsNullOrWhiteSpace(objResponseBoletoBB.CODIGOBARRANUMERICO)) And (Not String.IsNullOrWhiteSpace(objResponseBoletoBB.LINHADIGITAVEL)) Then

                        objNfBusca.CODBARRA_IMAGEM = objResponseBoletoBB.CODIGOBARRANUMERICO()
                        objNfBusca.CODBARRA = objResponseBoletoBB.LINHADIGITAVEL
                        objNfBusca.NUMNF = IIf(IsDBNull(objBoletoHibrido.NUMNF), 0, objBoletoHibrido.NUMNF)
                        objNfBusca.MESANO = IIf(IsDBNull(objBoletoHibrido.MESANO), "", objBoletoHibrido.MESANO)
                        objNfBusca.GRUPO = objBoletoHibrido.GRUPO

                        objNfRepositorio.Update_CodBarrasPix(objNfBusca)
                    End If
                End If
            Else
                ' The bank's message is returned as is, with none of the retry suffix the Sicoob
                ' variant adds.
                retorno = objResponseBoletoBB.MENSAGEM
            End If

        Catch ex As Exception
            ' Covers parse errors, token and boleto request failures and repository exceptions
            ' alike, using the caught exception's message.
            retorno = String.Format("Fatura não enviada por falha de conexão na api do Banco do Brasil - Tente Novamente {0}", Err.Description)
            Return retorno
        End Try

        ' Empty string means the boleto was accepted, whether or not anything was persisted.
        Return retorno

    End Function

    ''' <summary>
    ''' Bradesco variant; it authenticates with a certificate-signed JWT, builds its title number
    ''' from the company CNPJ and a persisted counter, and passes a long list of billing settings
    ''' through as strings.
    ''' </summary>
    Function GerarCodBarrasEPixBradesco(ByRef objBoletoHibrido As entidadeBoletoHibrido, ByRef intIdBanco As Integer, ByRef transicao As Boolean) As String

        Dim retorno As String = String.Empty
        Dim clientId_bradesco As String = String.Empty
        Dim certificate_file_bradesco As String = String.Empty
        Dim certificate_pass_bradesco As String = String.Empty
        Dim url_aud_bradesco As String = String.Empty
        Dim url_token_bradesco As String = String.Empty
        Dim url_gerar_boleto_bradesco As String = String.Empty
        Dim algorythm_bradesco As String = String.Empty
        Dim cnpjempresa_bradesco As String = String.Empty
        Dim nTituloCobranca As Long = 0
        Dim numeroTituloCobranca As String = String.Empty
        Dim registrarTitulo As String = String.Empty
        Dim codigoUsuario As String = String.Empty
        Dim tipoAcesso As String = String.Empty
        Dim codigoPessoaJuridicaContrato As String = String.Empty
        Dim tipoContrato As String = String.Empty
        Dim numeroContrato As String = String.Empty
        Dim indicadorProdutoCobrancaCarteira As String = String.Empty
        Dim numeroContratoAgenciaConta As String = String.Empty
        Dim codigoBanco As String = String.Empty
        Dim numeroContratoNegocio As String = String.Empty
        Dim tipoRegistro As String = String.Empty
        Dim codigoProdutoCobranca As String = String.Empty
        Dim identificadorTipoVencimento As String = String.Empty
        Dim identificadorMoedaTitulo As String = String.Empty
        Dim codigoEspecieTitulo As String = String.Empty
        Dim identificadorAceiteDevedorSacado As String = String.Empty
        Dim tipoProtestoAutomaticoTitulo As String = String.Empty
        Dim quantidadeDiasAposVencimentoProtestoAutomaticoNegativacao As String = String.Empty
        Dim tipoCursoProtesto As String = String.Empty
        Dim quantidadeDiasCursoProtesto As String = String.Empty
        Dim formaEmissaoBoleto As String = String.Empty
        Dim indicadorPagamentoParcial As String = String.Empty
        Dim quantidadePagamentoParcial As String = String.Empty
        Dim percentualJurosMesAposVencimento As String = String.Empty
        Dim valorDiarioJurosAposVencimento As String = String.Empty
        Dim quantidadeDiasAposVencimentoIncidenciaJuros As String = String.Empty
        Dim percentualMultaAposVencimento As String = String.Empty
        Dim valorMultaAposVencimento As String = String.Empty
        Dim quantidadeDiasAposVencimentoIncidenciaMulta As String = String.Empty
        Dim primeiroPercentualDesconto As String = String.Empty
        Dim primeiroValorDesconto As String = String.Empty
        Dim primeiraDataLimiteDesconto As String = String.Empty
        Dim segundoPercentualDesconto As String = String.Empty
        Dim segundoValorDesconto As String = String.Empty
        Dim segundaDataLimiteDesconto As String = String.Empty
        Dim terceiroPercentualDesconto As String = String.Empty
        Dim terceiroValorDesconto As String = String.Empty
        Dim terceiraDataLimiteDesconto As String = String.Empty
        Dim tipoPrazoDescontoBonificacao As String = String.Empty
        Dim percentualDescontoBonificacao As String = String.Empty
        Dim valorDescontoBonificacao As String = String.Empty
        Dim dataLimiteDescontoBonificacao As String = String.Empty
        Dim valorAbatimentoTitulo As String = String.Empty
        Dim valorIOFTitulo As String = String.Empty
        Dim codigoBancoParaDebito As String = String.Empty
        Dim numeroAgenciaParaDebito As String = String.Empty
        Dim digitoVerificadorAgenciaParaDebito As String = String.Empty
        Dim numeroContaParaDebito As String = String.Empty
        Dim codigoBancoProtesto As String = String.Empty
        Dim numeroAgenciaProtesto As String = String.Empty
        Dim faseAtualizacaoQRCode As String = String.Empty
        Dim identificadorRegistroTituloQRCode As String = String.Empty

        Try
            Dim objBradescoRn As New RegraNegocio.regraNegocioBradesco
            Dim objBoletoBradesco As New entidadeIncluirBoletosBradesco
            Dim objJwtTokenBradesco As New entidadeJwtTokenBradesco
            Dim objNfBusca As New entidadeNf
            Dim objNfRepositorio As New Repositorio.repositorioNf
            Dim objNfTransicao As New entidadeNfTransicao
            Dim objNfTransicaoRepositorio As New Repositorio.repositorioNfTransicao
            Dim objNfPix As New entidadeNfPix
            Dim objNfPixRepositorio As New Repositorio.repositorioNfPix
            Dim objNfPixTransicao As New entidadeNfTransicaoPix
            Dim objNfPixTransicaoRepositorio As New Repositorio.repositorioNfTransicaoPix
            Dim access_token As String = String.Empty

            ' These connection settings are plain strings; none is validated here, so an empty
            ' path or password only fails when the certificate is loaded.
            clientId_bradesco = GetConfig("CLIENTID.BRADESCO", Nothing, Nothing, "")
            certificate_file_bradesco = GetConfig("PATH.CERTIFICADO.BRADESCO", Nothing, Nothing, "")
            certificate_pass_bradesco = GetConfig("PASSWORD.CERTIFICADO.BRADESCO", Nothing, Nothing, "")
            url_aud_bradesco = GetConfig("URL.AUDIENCE.BRADESCO", Nothing, Nothing, "")
            url_token_bradesco = GetConfig("URL.TOKEN.BRADESCO", Nothing, Nothing, "")
            url_gerar_boleto_bradesco = GetConfig("URL.GERARBOLETO.BRADESCO", Nothing, Nothing, "")
            ' The algorithm setting is not used for the token; it is handed to IncluirBoleto along
            ' with the JWT identifier and timestamp.
            algorythm_bradesco = GetConfig("ALGORITHM.BRADESCO", Nothing, Nothing, "")
            cnpjempresa_bradesco = GetConfig("CNPJ.EMPRESA.BRADESCO", Nothing, Nothing, "")

            ' The stored counter is the last title number used; a stored 7 gives 8 for this
            ' boleto.
            nTituloCobranca = Convert.ToInt64(GetConfig("TITULOCOBRANCA.BRADESCO", Nothing, Nothing, "")) + 1
            ' Takes the first three characters of the CNPJ setting plus the counter padded to
            ' eight digits; CNPJ "12345678000199" and counter 8 give "12300000008". A CNPJ shorter
            ' than three characters throws here, before the counter is saved.
            numeroTituloCobranca = String.Format("{0}{1}", cnpjempresa_bradesco.Substring(0, 3), Convert.ToString(nTituloCobranca).PadLeft(8, "0"c))
            ' Saved before authenticating and registering, so any failure after this point still
            ' consumes the number.
            SetConfig("TITULOCOBRANCA.BRADESCO", "String", CStr(nTituloCobranca), "", "", 0)
            ' All remaining billing settings are kept as strings and passed unchanged to
            ' IncluirBoleto, so their format is whatever the configuration holds.
            registrarTitulo = GetConfig("REGISTRARTITULO.BRADESCO", Nothing, Nothing, "")
            codigoUsuario = GetConfig("CODIGOUSUARIO.BRADESCO", Nothing, Nothing, "")
            tipoAcesso = GetConfig("TIPOACESSO.BRADESCO", Nothing, Nothing, "")
            codigoPessoaJuridicaContrato = GetConfig("CODIGOPESSOAJURIDICACONTRATO.BRADESCO", Nothing, Nothing, "")
            tipoContrato = GetConfig("TIPOCONTRATO.BRADESCO", Nothing, Nothing, "")
            numeroContrato = GetConfig("NUMEROCONTRATO.BRADESCO", Nothing, Nothing, "")
            indicadorProdutoCobrancaCarteira = GetConfig("INDICADORPRODUTOCOBRANCACARTEIRA.BRADESCO", Nothing, Nothing, "")
            numeroContratoAgenciaConta = GetConfig("NUMEROCONTRATOAGENCIACONTA.BRADESCO", Nothing, Nothing, "")
            codigoBanco = GetConfig("CODIGOBANCO.BRADESCO", Nothing, Nothing, "")
            numeroContratoNegocio = GetConfig("NUMEROCONTRATONEGOCIO.BRADESCO", Nothing, Nothing, "")
            tipoRegistro = GetConfig("TIPOREGISTRO.BRADESCO", Nothing, Nothing, "")
            codigoProdutoCobranca = GetConfig("CODIGOPRODUTOCOBRANCA.BRADESCO", Nothing, Nothing, "")
            identificadorTipoVencimento = GetConfig("IDENTIFICADORTIPOVENCIMENTO.BRADESCO", Nothing, Nothing, "")
            identificadorMoedaTitulo = GetConfig("IDENTIFICADORMOEDATITULO.BRADESCO", Nothing, Nothing, "")
            codigoEspecieTitulo = GetConfig("CODIGOESPECIETITULO.BRADESCO", Nothing, Nothing, "")
            identificadorAceiteDevedorSacado = GetConfig("IDENTIFICADORACEITEDEVEDORSACADO.BRADESCO", Nothing, Nothing, "")
            tipoProtestoAutomaticoTitulo = GetConfig("TIPOPROTESTOAUTOMATICOTITULO.BRADESCO", Nothing, Nothing, "")
            quantidadeDiasAposVencimentoProtestoAutomaticoNegativacao = GetConfig("QUANTIDADEDIASAPOSVENCIMENTOPROTESTOAUTOMATICONEGATIVACAO.BRADESCO", Nothing, Nothing, "")
            tipoCursoProtesto = GetConfig("TIPODECURSOPROTESTO.BRADESCO", Nothing, Nothing, "")
            quantidadeDiasCursoProtesto = GetConfig("QUANTIDADEDIASDECURSOPROTESTO.BRADESCO", Nothing, Nothing, "")
            formaEmissaoBoleto = GetConfig("FORMAEMISSAOBOLETO.BRADESCO", Nothing, Nothing, "")
            indicadorPagamentoParcial = GetConfig("INDICADORPAGAMENTOPARCIAL.BRADESCO", Nothing, Nothing, "")
            quantidadePagamentoParcial = GetConfig("QUANTIDADEPAGAMENTOPARCIAL.BRADESCO", Nothing, Nothing, "")
            percentualJurosMesAposVencimento = GetConfig("PERCENTUALJUROSMESAPOSVENCIMENTO.BRADESCO", Nothing, Nothing, "")
            valorDiarioJurosAposVencimento = GetConfig("VALORDIARIOJUROSAPOSVENCIMENTO.BRADESCO", Nothing, Nothing, "")
            quantidadeDiasAposVencimentoIncidenciaJuros = GetConfig("QUANTIDADEDIASAPOSVENCIMENTOINCIDENCIAJUROS.BRADESCO", Nothing, Nothing, "")
            percentualMultaAposVencimento = GetConfig("PERCENTUALMULTAAPOSVENCIMENTO.BRADESCO", Nothing, Nothing, "")
            valorMultaAposVencimento = GetConfig("VALORMULTAAPOSVENCIMENTO.BRADESCO", Nothing, Nothing, "")
            quantidadeDiasAposVencimentoIncidenciaMulta = GetConfig("QUANTIDADEDIASAPOSVENCIMENTOINCIDENCIAMULTA.BRADESCO", Nothing, Nothing, "")
            primeiroPercentualDesconto = GetConfig("PRIMEIROPERCENTUALDESCONTO.BRADESCO", Nothing, Nothing, "")
            primeiroValorDesconto = GetConfig("PRIMEIROVALORDESCONTO.BRADESCO", Nothing, Nothing, "")
            primeiraDataLimiteDesconto = GetConfig("PRIMEIRODATALIMITEDESCONTO.BRADESCO", Nothing, Nothing, "")
            segundoPercentualDesconto = GetConfig("SEGUNDOPERCENTUALDESCONTO.BRADESCO", Nothing, Nothing, "")
            segundoValorDesconto = GetConfig("SEGUNDOVALORDESCONTO.BRADESCO", Nothing, Nothing, "")
            segundaDataLimiteDesconto = GetConfig("SEGUNDODATALIMITEDESCONTO.BRADESCO", Nothing, Nothing, "")
            terceiroPercentualDesconto = GetConfig("TERCEIROPERCENTUALDESCONTO.BRADESCO", Nothing, Nothing, "")
            terceiroValorDesconto = GetConfig("TERCEIROVALORDESCONTO.BRADESCO", Nothing, Nothing, "")
            terceiraDataLimiteDesconto = GetConfig("TERCEIRODATALIMITEDESCONTO.BRADESCO", Nothing, Nothing, "")
            tipoPrazoDescontoBonificacao = GetConfig("TIPOPRAZODESCONTOBONIFICACAO.BRADESCO", Nothing, Nothing, "")
            percentualDescontoBonificacao = GetConfig("PERCENTUALDESCONTOBONIFICACAO.BRADESCO", Nothing, Nothing, "")
            valorDescontoBonificacao = GetConfig("VALORDESCONTOBONIFICACAO.BRADESCO", Nothing, Nothing, "")
            dataLimiteDescontoBonificacao = GetConfig("DATALIMITEDESCONTOBONIFICACAO.BRADESCO", Nothing, Nothing, "")
            valorAbatimentoTitulo = GetConfig("VALORABATIMENTOTITULO.BRADESCO", Nothing, Nothing, "")
            valorIOFTitulo = GetConfig("VALORIOFTITULO.BRADESCO", Nothing, Nothing, "")
            codigoBancoParaDebito = GetConfig("CODIGOBANCOPARADEBITO.BRADESCO", Nothing, Nothing, "")
            numeroAgenciaParaDebito = GetConfig("NUMEROAGENCIAPARADEBITO.BRADESCO", Nothing, Nothing, "")
            digitoVerificadorAgenciaParaDebito = GetConfig("DIGITOVERIFICADORAGENCIAPARADEBITO.BRADESCO", Nothing, Nothing, "")
            numeroContaParaDebito = GetConfig("NUMEROCONTAPARADEBITO.BRADESCO", Nothing, Nothing, "")
            codigoBancoProtesto = GetConfig("CODIGOBANCOPROTESTO.BRADESCO", Nothing, Nothing, "")
            numeroAgenciaProtesto = GetConfig("NUMEROAGENCIAPROTESTO.BRADESCO", Nothing, Nothing, "")
            faseAtualizacaoQRCode = GetConfig("FASEATUALIZACAOQRCODE.BRADESCO", Nothing, Nothing, "")
            identificadorRegistroTituloQRCode = GetConfig("IDENTIFICADORREGISTROTITULOQRCODE.BRADESCO", Nothing, Nothing, "")

            ' The certificate is loaded from the configured file with its password and reused for
            ' both the JWT and the boleto request; a wrong path or password throws here and is
            ' reported as a connection failure.
            Dim certificado As New X509Certificate2(certificate_file_bradesco, certificate_pass_bradesco)
            ' The JWT result supplies three values used later: the assertion for the token
            ' exchange, and the identifier and timestamp for the boleto request, so this call must
            ' come first.
            objJwtTokenBradesco = objBradescoRn.GerarJwtToken(url_aud_bradesco, clientId_bradesco, certificado)

            ' Exchanges the signed assertion for the bearer token required by IncluirBoleto.
            access_token = objBradescoRn.GerarToken(url_token_bradesco, objJwtTokenBradesco.ASSERTION)

            ' Sends the invoice data, the title number built above and every billing setting read
            ' earlier, in this fixed positional order; adding or reordering a setting means
            ' changing this call and IncluirBoleto together.
            objBoletoBradesco = objBradescoRn.IncluirBoleto(url_gerar_boleto_bradesco, objJwtTokenBradesco.JTI, objJwtTokenBradesco.TIMESTAMP, algorythm_bradesco, access_token, cnpjempresa_bradesco, clientId_bradesco, certificado, objBoletoHibrido, numeroTituloCobranca, registrarTitulo, codigoUsuario, tipoAcesso, codigoPessoaJuridicaContrato, tipoContrato, numeroContrato, indicadorProdutoCobrancaCarteira, numeroContratoAgenciaConta, codigoBanco, numeroContratoNegocio, tipoRegistro, codigoProdutoCobranca, identificadorTipoVencimento, identificadorMoedaTitulo, codigoEspecieTitulo, identificadorAceiteDevedorSacado, tipoProtestoAutomaticoTitulo, quantidadeDiasAposVencimentoProtestoAutomaticoNegativacao, tipoCursoProtesto, quantidadeDiasCursoProtesto, formaEmissaoBoleto, indicadorPagamentoParcial, quantidadePagamentoParcial, percentualJurosMesAposVencimento, valorDiarioJurosAposVencimento, quantidadeDiasAposVencimentoIncidenciaJuros, percentualMultaAposVencimento, valorMultaAposVencimento, quantidadeDiasAposVencimentoIncidenciaMulta, primeiroPercentualDesconto, primeiroValorDesconto, primeiraDataLimiteDesconto, segundoPercentualDesconto, segundoValorDesconto, segundaDataLimiteDesconto, terceiroPercentualDesconto, terceiroValorDesconto, terceiraDataLimiteDesconto, tipoPrazoDescontoBonificacao, percentualDescontoBonificacao, valorDescontoBonificacao, dataLimiteDescontoBonificacao, valorAbatimentoTitulo, valorIOFTitulo, codigoBancoParaDebito, numeroAgenciaParaDebito, digitoVerificadorAgenciaParaDebito, numeroContaParaDebito, codigoBancoProtesto, numeroAgenciaProtesto, faseAtualizacaoQRCode, identificadorRegistroTituloQRCode)

            ' As with Banco do Brasil, only a blank message is required for persistence; no status
            ' code is checked.
            If String.IsNullOrWhiteSpace(objBoletoBradesco.MENSAGEM) Then

                If transicao = False Then

                    ' The PIX row is written only when Bradesco returned QR code text.
                    If (Not String.IsNullOrWhiteSpace(objBoletoBradesco.QRCODEURL)) Then
                        objNfPix.MESANO = IIf(IsDBNull(objBoletoHibrido.MESANO), "", objBoletoHibrido.MESANO)
                        objNfPix.GRUPO = objBoletoHibrido.GRUPO
                        objNfPix.NUMNF = IIf(IsDBNull(objBoletoHibrido.NUMNF), 0, objBoletoHibrido.NUMNF)
                        objNfPix.PIXLEITURA = objBoletoBradesco.QRCODEURL
                        objNfPix.ROTA = IIf(IsDBNull(objBoletoHibrido.ROTA), "", objBoletoHibrido.ROTA)
                        ' Our number is the locally built title number, so it can be traced back
                        ' to the counter value saved above.
                        objNfPix.NOSSONUMERO = numeroTituloCobranca
                        objNfPix.BANARREC = intIdBanco
                        objNfPix.BANIDENT = "BRADESCO"
                        objNfPix.TYPESCOPE = "boletoHibrido"
                        objNfPixRepositorio.Insert(objNfPix)
                    End If

                    ' The invoice is updated only when both the numeric bar code and the digitable
                    ' line came back non-blank.
                    If (Not String.IsNullOrWhiteSpace(objBoletoBradesco.CODIGOBARRANUMERICO)) And (Not String.IsNullOrWhiteSpace(objBoletoBradesco.LINHADIGITAVEL)) Then
                        objNfBusca.CODBARRA_IMAGEM = objBoletoBradesco.CODIGOBARRANUMERICO
                        objNfBusca.CODBARRA = objBoletoBradesco.LINHADIGITAVEL
                        objNfBusca.NUMNF = IIf(IsDBNull(objBoletoHibrido.NUMNF), 0, objBoletoHibrido.NUMNF)
                        objNfBusca.MESANO = IIf(IsDBNull(objBoletoHibrido.MESANO), "", objBoletoHibrido.MESANO)
                        objNfBusca.GRUPO = objBoletoHibrido.GRUPO
                        objNfRepositorio.Update_CodBarrasPix(objNfBusca)
                    End If

                End If

            Else
                ' Bradesco's error text is returned without modification.
                retorno = objBoletoBradesco.MENSAGEM
            End If

        Catch ex As Exception
            ' Certificate, JWT, token, request and repository errors all end here with the caught
            ' exception's message appended.
            retorno = String.Format("Fatura não enviada por falha de conexão na api do Bradesco - Tente Novamente {0}", Err.Description)
            Return retorno
        End Try

        Return retorno

    End Function

    ''' <summary>
    ''' Caixa Econômica variant; it numbers documents from a persisted counter like Banco do Brasil,
    ''' but takes our number from the bank response like Sicoob.
    ''' </summary>
    Function GerarCodBarrasEPixCaixaEconomica(ByRef objBoletoHibrido As entidadeBoletoHibrido, ByRef intIdBanco As Integer, ByRef transicao As Boolean) As String

        Dim retorno As String = String.Empty
        Dim url_token_caixa As String = String.Empty
        Dim clientId_caixa As String = String.Empty
        Dim clientSecret_caixa As String = String.Empty
        Dim scope_caixa As String = String.Empty
        Dim url_gerar_boleto_caixa As String = String.Empty
        Dim apikey_caixa As String = String.Empty
        Dim numeroBeneficiario As Integer = 0
        Dim cpfcnpjBeneficiario As String = String.Empty
        Dim numeroDocumento As Long = 0
        Dim numeroDocumento_IDConvenio As String = String.Empty

        Try
            Dim objCaixaRN As New RegraNegocio.regraNegocioCaixaEconomica
            Dim objResponseBoletoCaixa As New entidadeIncluirBoletosCaixaEconomica
            Dim objNfBusca As New entidadeNf
            Dim objNfRepositorio As New Repositorio.repositorioNf
            Dim objNfTransicao As New entidadeNfTransicao
            Dim objNfTransicaoRepositorio As New Repositorio.repositorioNfTransicao
            Dim objNfPix As New entidadeNfPix
            Dim objNfPixRepositorio As New Repositorio.repositorioNfPix
            Dim objNfPixTransicao As New entidadeNfTransicaoPix
            Dim objNfPixTransicaoRepositorio As New Repositorio.repositorioNfTransicaoPix
            Dim access_token As String = String.Empty

            url_token_caixa = GetConfig("URL.TOKEN.CAIXAECONOMICA", Nothing, Nothing, "")
            clientId_caixa = GetConfig("CLIENTID.CAIXAECONOMICA", Nothing, Nothing, "")
            clientSecret_caixa = GetConfig("CLIENTSECRET.CAIXAECONOMICA", Nothing, Nothing, "")
            scope_caixa = GetConfig("SCOPE.CAIXAECONOMICA", Nothing, Nothing, "")
            url_gerar_boleto_caixa = GetConfig("URL.BOLETO.CAIXAECONOMICA", Nothing, Nothing, "")
            apikey_caixa = GetConfig("APIKEY.CAIXAECONOMICA", Nothing, Nothing, "")
            ' Assigned through an implicit conversion to Integer, so a non-numeric setting throws
            ' and is reported through the catch below before the document counter changes.
            numeroBeneficiario = GetConfig("NUMEROBENEFICIARIO.CAIXAECONOMICA", Nothing, Nothing, "")
            cpfcnpjBeneficiario = GetConfig("CPFCNPJBENEFICIARIO.CAIXAECONOMICA", Nothing, Nothing, "")
            ' The stored counter is the last document number used; a stored 99 gives 100.
            numeroDocumento = Convert.ToInt64(GetConfig("NUMERODOCUMENTO.CAIXAECONOMICA", Nothing, Nothing, "")) + 1
            ' Pads the document number to eleven digits with no agreement prefix; 100 becomes
            ' "00000000100".
            numeroDocumento_IDConvenio = String.Format("{0}", Support.Format(CStr(numeroDocumento), "00000000000"))
            ' Written back before the token and boleto calls, so a failed request still uses up
            ' this document number.
            SetConfig("NUMERODOCUMENTO.CAIXAECONOMICA", "String", CStr(numeroDocumento), "", "", 0)

            ' The token request uses client id, client secret and scope; the API key is sent with
            ' the boleto request instead.
            access_token = objCaixaRN.GerarToken(url_token_caixa, clientId_caixa, clientSecret_caixa, scope_caixa)
            ' The padded document number and beneficiary settings go with the invoice data; the
            ' response carries either a MENSAGEM or the QR code, our number, bar code and
            ' digitable line.
            objResponseBoletoCaixa = objCaixaRN.IncluirBoleto(url_gerar_boleto_caixa, access_token, apikey_caixa, numeroBeneficiario, cpfcnpjBeneficiario, numeroDocumento_IDConvenio, objBoletoHibrido)

            ' A blank message is the only success check; no HTTP status is examined.
            If String.IsNullOrWhiteSpace(objResponseBoletoCaixa.MENSAGEM) Then

                If transicao = False Then

                    ' The PIX row is skipped when no QR code text came back, without turning that
                    ' into an error.
                    If (Not String.IsNullOrWhiteSpace(objResponseBoletoCaixa.QRCODEURL)) Then

                        objNfPix.MESANO = IIf(IsDBNull(objBoletoHibrido.MESANO), "", objBoletoHibrido.MESANO)
                        objNfPix.GRUPO = objBoletoHibrido.GRUPO
                        objNfPix.NUMNF = IIf(IsDBNull(objBoletoHibrido.NUMNF), 0, objBoletoHibrido.NUMNF)
                        objNfPix.PIXLEITURA = objResponseBoletoCaixa.QRCODEURL
                        objNfPix.ROTA = IIf(IsDBNull(objBoletoHibrido.ROTA), "", objBoletoHibrido.ROTA)
                        ' Our number comes from the Caixa response, not from the document counter
                        ' sent in the request.
                        objNfPix.NOSSONUMERO = objResponseBoletoCaixa.NOSSONUMERO
                        objNfPix.BANARREC = intIdBanco
                        objNfPix.BANIDENT = "CAIXA ECONOMICA"
                        objNfPix.TYPESCOPE = "boletoHibrido"
                        objNfPixRepositorio.Insert(objNfPix)

                    End If

                    ' Requires both the numeric bar code and the digitable line before updating
                    ' the invoice, keyed by NUMNF, MESANO and GRUPO with the same null defaults as
                    ' the PIX row.
                    If (Not String.IsNullOrWhiteSpace(objResponseBoletoCaixa.CODIGOBARRANUMERICO)) And (Not String.IsNullOrWhiteSpace(objResponseBoletoCaixa.LINHADIGITAVEL)) Then

                        objNfBusca.CODBARRA_IMAGEM = objResponseBoletoCaixa.CODIGOBARRANUMERICO()
                        objNfBusca.CODBARRA = objResponseBoletoCaixa.LINHADIGITAVEL
                        objNfBusca.NUMNF = IIf(IsDBNull(objBoletoHibrido.NUMNF), 0, objBoletoHibrido.NUMNF)
                        objNfBusca.MESANO = IIf(IsDBNull(objBoletoHibrido.MESANO), "", objBoletoHibrido.MESANO)
                        objNfBusca.GRUPO = objBoletoHibrido.GRUPO

                        objNfRepositorio.Update_CodBarrasPix(objNfBusca)
                    End If
                End If

            Else
                ' Caixa's message is returned unchanged to the caller.
                retorno = objResponseBoletoCaixa.MENSAGEM
            End If

        Catch ex As Exception
            ' Any exception, including a failed conversion of the beneficiary number, is reported
            ' with this Caixa connection-failure prefix and the caught message.
            retorno = String.Format("Fatura não enviada por falha de conexão na api da Caixa Economica - Tente Novamente {0}", Err.Description)
            Return retorno
        End Try

        ' Empty string on success, or the bank's message when it rejected the boleto.
        Return retorno

    End Function

End Class
