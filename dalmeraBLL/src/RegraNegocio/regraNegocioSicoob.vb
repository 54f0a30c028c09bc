' Wraps the Sicoob bank clients (TokenSicoob, BoletoSicoob, PixSicoob, MovimentacaoSicoob) and
' turns each JSON reply into a flat entity. A token comes from GerarToken first and is passed to
' every other call. Replies go through respostaBanco.Ler, which gives Nothing for a blank reply,
' so each method has one failure branch that fills MENSAGEM. The movement-file calls must run in
' order: SolicitarMovimentacao gives a codigoSolicitacao, ConsultarSituacao turns it into file ids
' once the bank is ready, and DownloadArquivoMovimentacao fetches each id.
Imports dalmera.Bancos.Sicoob
Imports dalmera.Bancos.Sicoob.Entidade
Imports dalmera.ENTIDADE

Namespace RegraNegocio
    ''' <summary>
    ''' Sicoob's slip, PIX and movement-file calls for the screens and the return service: each one calls
    ''' 001's client and turns its JSON into the entity the caller reads. 001 answers an empty string for any
    ''' call the bank refused; the entity then carries MENSAGEM SemRetorno (the callers add " - Tente
    ''' Novamente" to exactly this text).
    ''' </summary>
    Public Class regraNegocioSicoob

        ''' <summary>
        ''' regraNegocioCaixaEconomica uses this constant too, so a change to its wording reaches
        ''' both banks and every caller that compares against it.
        ''' </summary>
        Public Const SemRetorno As String = "Não foi possível realizar operação"
        ''' <summary>
        ''' regraNegocioCaixaEconomica also uses this text, and BaixarPix below reuses it, so a PIX
        ''' write-off reports the same message.
        ''' </summary>
        Public Const BaixadoComSucesso As String = "OK - boleto baixado com sucesso"

        ''' <summary>
        ''' The token string from TokenSicoob is returned unchanged. Callers pass it as the token
        ''' argument of every other method here.
        ''' </summary>
        Public Function GerarToken(url As String, clientId As String, path As String, certificadoSenha As String, trustedServerCertPath As String, typeScope As String) As String
            Return New TokenSicoob().GerarToken(url, clientId, path, certificadoSenha, trustedServerCertPath, typeScope)
        End Function

        ''' <summary>Registers the slip; on success STATUS 200 with the bank's nosso número, bar code, line and PIX code.</summary>
        Public Function IncluirBoleto(token As String, clientId As String, path As String, certificadoSenha As String, url As String,
                                      numeroContrato As Integer, modalidade As Integer, numeroContaCorrente As Integer, especieDocumento As String,
                                      tipoDesconto As Integer, tipoMulta As Integer, tipoJurosMora As Integer, numeroParcela As Integer,
                                      identificacaoEmissaoBoleto As Integer, identificacaoDistribuicaoBoleto As Integer,
                                      entidadeBoletoHibrido As entidadeBoletoHibrido) As entidadeIncluirBoletosSicoob
            Dim retorno As New entidadeIncluirBoletosSicoob
            Dim json As String = New BoletoSicoob().IncluirBoleto(token, clientId, path, certificadoSenha, url, numeroContrato, modalidade, numeroContaCorrente,
                                                                    especieDocumento, tipoDesconto, tipoMulta, tipoJurosMora, numeroParcela,
                                                                    identificacaoEmissaoBoleto, identificacaoDistribuicaoBoleto, entidadeBoletoHibrido)
            ' A blank or whitespace reply gives Nothing and falls into the branch below. Non-empty
            ' JSON that cannot be parsed throws from JsonConvert and reaches the caller.
            Dim resultado As IncluirBoletosResult = respostaBanco.Ler(Of IncluirBoletosResult)(json)
            If resultado Is Nothing OrElse resultado.resultado Is Nothing Then
                ' The null-conditional chain falls back to SemRetorno when the reply is empty, has
                ' no mensagens, or has an empty list. For example, "" gives SemRetorno, while a
                ' reply with mensagens [{mensagem:"X"}] and no resultado gives "X".
                retorno.MENSAGEM = If(resultado?.mensagens?.FirstOrDefault()?.mensagem, SemRetorno)
                Return retorno
            End If
            ' STATUS is set to 200 only on this path, so callers can read success from STATUS
            ' rather than from MENSAGEM.
            retorno.STATUS = 200
            retorno.NOSSONUMERO = Convert.ToString(resultado.resultado.nossoNumero)
            retorno.CODIGOBARRAS = resultado.resultado.codigoBarras
            retorno.LINHADIGITAVEL = resultado.resultado.linhaDigitavel
            retorno.QRCODE = resultado.resultado.qrCode
            Return retorno
        End Function

        ''' <summary>The slip's situation as the bank reports it ("Em Aberto", "Liquidado", "Baixado").</summary>
        Public Function ConsultarBoleto(token As String, clientId As String, path As String, certificadoSenha As String, url As String,
                                        numeroContrato As Integer, modalidade As Integer, entidadeBoletoHibrido As entidadeBoletoHibrido) As entidadeConsultarBoletosSicoob
            Dim retorno As New entidadeConsultarBoletosSicoob
            Dim json As String = New BoletoSicoob().ConsultarBoleto(token, clientId, path, certificadoSenha, url, numeroContrato, modalidade, entidadeBoletoHibrido)
            Dim resultado As ConsultarBoletosResult = respostaBanco.Ler(Of ConsultarBoletosResult)(json)
            ' Unlike IncluirBoleto, any message the bank sends is ignored here, and SITUACAOBOLETO
            ' is left unset on failure.
            If resultado Is Nothing OrElse resultado.resultado Is Nothing Then
                retorno.MENSAGEM = SemRetorno
            Else
                retorno.SITUACAOBOLETO = resultado.resultado.situacaoBoleto
            End If
            Return retorno
        End Function

        Public Function BaixarBoleto(token As String, clientId As String, path As String, certificadoSenha As String, url As String,
                                     numeroContrato As Integer, modalidade As Integer, entidadeBoletoHibrido As entidadeBoletoHibrido) As entidadeBaixarBoletosSicoob
            ' Only emptiness is checked. Any non-empty reply counts as a successful write-off,
            ' whatever it contains.
            Dim status As String = New BoletoSicoob().BaixarBoleto(token, clientId, path, certificadoSenha, url, numeroContrato, modalidade, entidadeBoletoHibrido)
            Return New entidadeBaixarBoletosSicoob With {.MENSAGEM = If(String.IsNullOrEmpty(status), SemRetorno, BaixadoComSucesso)}
        End Function

        ''' <summary>Creates the PIX charge; on success STATUS 200, the txid in NOSSONUMERO and the copy-and-paste code in QRCODE.</summary>
        Public Function IncluirPix(token As String, clientId As String, path As String, certificadoSenha As String, url As String, entidadePix As entidadePix) As entidadeIncluirPixSicoob
            Dim retorno As New entidadeIncluirPixSicoob
            Dim json As String = New PixSicoob().IncluirPix(token, clientId, path, certificadoSenha, url, entidadePix)
            Dim resultado As IncluirPixResult = respostaBanco.Ler(Of IncluirPixResult)(json)
            ' Success is judged only by a non-empty txid. A parsed reply that lacks one is treated
            ' the same as a refused call.
            If resultado Is Nothing OrElse String.IsNullOrEmpty(resultado.txid) Then
                retorno.MENSAGEM = SemRetorno
                Return retorno
            End If
            ' As with the slips, STATUS 200 is set only when a txid came back.
            retorno.STATUS = 200
            retorno.NOSSONUMERO = resultado.txid
            retorno.QRCODE = resultado.brcode
            Return retorno
        End Function

        Public Function AlterarPix(token As String, clientId As String, path As String, certificadoSenha As String, url As String, entidadePix As entidadePix) As entidadeAlterarPixSicoob
            Dim status As String = New PixSicoob().AlterarPix(token, clientId, path, certificadoSenha, url, entidadePix)
            ' The success text is written inline here rather than taken from a shared constant.
            Return New entidadeAlterarPixSicoob With {.MENSAGEM = If(String.IsNullOrEmpty(status), SemRetorno, "OK - boleto alterado com sucesso")}
        End Function

        Public Function BaixarPix(token As String, clientId As String, path As String, certificadoSenha As String, url As String, status As String, entidadePix As entidadePix) As entidadeBaixarPixSicoob
            ' As with the other write-offs, an empty reply means failure and any other reply means
            ' success.
            Dim resposta As String = New PixSicoob().BaixarPix(token, clientId, path, certificadoSenha, url, status, entidadePix)
            Return New entidadeBaixarPixSicoob With {.MENSAGEM = If(String.IsNullOrEmpty(resposta), SemRetorno, BaixadoComSucesso)}
        End Function

        ''' <summary>
        ''' One page of the charges in the period with that status, written as JSON_PIX_*.json into caminho (a
        ''' folder ending in its separator); returns the file's name, or "" when the bank gave no charge.
        ''' </summary>
        Public Function ConsultarPixPorData(token As String, clientId As String, path As String, certificadoSenha As String, url As String,
                                            dataInicio As Date, dataFim As Date, status As String, paginacao As Integer, caminho As String) As String
            Dim json As String = New PixSicoob().ConsultarPixPorData(token, clientId, path, certificadoSenha, url, dataInicio, dataFim, status, paginacao)
            ' The base name carries status, both dates as yyyyMMdd and the page number, for
            ' example JSON_PIX_ATIVA_<início>_<fim>_2. Gravar then appends a millisecond timestamp
            ' and writes the file only when "cobs" has entries, so an empty page gives "" and
            ' creates no file.
            Return respostaBanco.Gravar(json, "cobs", caminho, $"JSON_PIX_{status}_{dataInicio:yyyyMMdd}_{dataFim:yyyyMMdd}_{paginacao}")
        End Function

        ''' <summary>Asks for the movement file of one type (CODIGOSITUACAO) in the period; CODIGOSOLICITACAO stays 0 when refused.</summary>
        Public Function SolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado(token As String, clientId As String, path As String, certificadoSenha As String, url As String,
                                                                                             numeroContrato As Integer, entidadeRetornoSicoob As entidadeRetornoSicoob) As entidadeSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformadoSicoob
            Dim retorno As New entidadeSolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformadoSicoob
            Dim json As String = New MovimentacaoSicoob().SolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado(token, clientId, path, certificadoSenha, url, numeroContrato, entidadeRetornoSicoob)
            Dim resultado = respostaBanco.Ler(Of SolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformadoResult)(json)
            ' CODIGOSOLICITACAO is assigned only when resultado exists. On a refused or empty
            ' reply it keeps the entity's default, and no MENSAGEM is set.
            If resultado?.resultado IsNot Nothing Then retorno.CODIGOSOLICITACAO = resultado.resultado.codigoSolicitacao
            Return retorno
        End Function

        ''' <summary>The ids of the request's files once it is ready; MENSAGEM holds the bank's message otherwise.</summary>
        Public Function ConsultarSituacaoSolicitacaoMovimentacao(token As String, clientId As String, path As String, certificadoSenha As String, url As String,
                                                                 numeroContrato As Integer, codigoSolicitacao As Integer) As entidadeConsultarSituacaoSolicitacaoMovimentacaoSicoob
            ' Three outcomes are possible. A failure sets MENSAGEM. A request still being prepared
            ' (resultado present but idArquivos Nothing) leaves both MENSAGEM and IDARQUIVOS
            ' empty. A ready request fills IDARQUIVOS.
            Dim retorno As New entidadeConsultarSituacaoSolicitacaoMovimentacaoSicoob
            Dim json As String = New MovimentacaoSicoob().ConsultarSituacaoSolicitacaoMovimentacao(token, clientId, path, certificadoSenha, url, numeroContrato, codigoSolicitacao)
            Dim resultado As ConsultarSituacaoSolicitacaoMovimentacaoResult = respostaBanco.Ler(Of ConsultarSituacaoSolicitacaoMovimentacaoResult)(json)
            If resultado Is Nothing OrElse resultado.resultado Is Nothing Then
                ' The fallback works the same way as in IncluirBoleto: the bank's first message if
                ' there is one, otherwise SemRetorno.
                retorno.MENSAGEM = If(resultado?.mensagens?.FirstOrDefault()?.mensagem, SemRetorno)
            ElseIf resultado.resultado.idArquivos IsNot Nothing Then
                ' AddRange needs IDARQUIVOS to exist already on a new entity. Each id is later
                ' passed to DownloadArquivoMovimentacao together with the same codigoSolicitacao.
                retorno.IDARQUIVOS.AddRange(resultado.resultado.idArquivos)
            End If
            Return retorno
        End Function

        ''' <summary>One file of the request: its name and the ZIP in Base64.</summary>
        Public Function DownloadArquivoMovimentacao(token As String, clientId As String, path As String, certificadoSenha As String, url As String,
                                                    numeroContrato As Integer, codigoSolicitacao As Integer, idArquivo As Integer) As entidadeDownloadArquivoMovimentacaoSicoob
            Dim retorno As New entidadeDownloadArquivoMovimentacaoSicoob
            Dim json As String = New MovimentacaoSicoob().DownloadArquivoMovimentacao(token, clientId, path, certificadoSenha, url, numeroContrato, codigoSolicitacao, idArquivo)
            Dim resultado As DownloadArquivoMovimentacaoResult = respostaBanco.Ler(Of DownloadArquivoMovimentacaoResult)(json)
            ' A reply whose arquivo is empty counts as a failure, so ARQUIVO is never set to an
            ' empty string.
            If resultado Is Nothing OrElse resultado.resultado Is Nothing OrElse String.IsNullOrEmpty(resultado.resultado.arquivo) Then
                retorno.MENSAGEM = SemRetorno
            Else
                ' ARQUIVO holds the ZIP as Base64 text exactly as received. Decoding and unpacking
                ' are left to the caller.
                retorno.ARQUIVO = resultado.resultado.arquivo
                retorno.NOMEARQUIVO = resultado.resultado.nomeArquivo
            End If
            Return retorno
        End Function
    End Class
End Namespace
