Imports dalmera.Bancos.BancoDoBrasil
Imports dalmera.ENTIDADE
Imports Newtonsoft.Json.Linq

Namespace RegraNegocio
    ''' <summary>
    ''' Banco do Brasil's slip calls for the screens and the return service: each one calls 001's client and
    ''' turns its JSON into the entity the caller reads; a refused call (001 answers "") gives MENSAGEM
    ''' regraNegocioSicoob.SemRetorno.
    ''' </summary>
    Public Class regraNegocioBancoDoBrasil

        Public Function GerarToken(url As String, basic As String) As String
            Return New TokenBancoDoBrasil().GerarToken(url, basic)
        End Function

        ''' <summary>Registers the slip; on success the bar code, the line and the PIX copy-and-paste code (qrCode.emv).</summary>
        Public Function IncluirBoleto(url As String, token As String, gwDevAppKey As String, numeroConvenio As Integer, numeroCarteira As Integer,
                                      numeroVariacaoCarteira As Integer, codigoModalidade As Integer, codigoAceite As String, codigoTipoTitulo As Integer,
                                      indicadorPermissaoRecebimentoParcial As String, numeroTituloBeneficiario As String, numeroTituloCliente As String,
                                      indicadorPix As String, entidadeBoletoHibrido As entidadeBoletoHibrido) As entidadeIncluirBoletosBancoDoBrasil
            Dim retorno As New entidadeIncluirBoletosBancoDoBrasil
            Dim json As String = New BoletoBancoDoBrasil().IncluirBoleto(url, token, gwDevAppKey, numeroConvenio, numeroCarteira, numeroVariacaoCarteira,
                                                                           codigoModalidade, codigoAceite, codigoTipoTitulo, indicadorPermissaoRecebimentoParcial,
                                                                           numeroTituloBeneficiario, numeroTituloCliente, indicadorPix, entidadeBoletoHibrido)
            If String.IsNullOrWhiteSpace(json) Then
                retorno.MENSAGEM = regraNegocioSicoob.SemRetorno
                Return retorno
            End If
            Dim resultado As JObject = JObject.Parse(json)
            retorno.CODIGOBARRANUMERICO = CStr(resultado("codigoBarraNumerico"))
            retorno.LINHADIGITAVEL = CStr(resultado("linhaDigitavel"))
            retorno.QRCODEURL = CStr(resultado("qrCode")?("emv"))
            Return retorno
        End Function

        ''' <summary>
        ''' The slips in situation indicadorSituacao (A open, B closed) written as JSON_BOLETO_BB_*.json into
        ''' caminho; returns the file's name, or "" when the bank listed none.
        ''' </summary>
        Public Function ListarBoletos(url As String, token As String, gwDevAppKey As String, indicadorSituacao As String,
                                      agenciaBeneficiario As Integer, contaBeneficiario As Integer, caminho As String) As String
            Dim json As String = New BoletoBancoDoBrasil().ListarBoletos(url, token, gwDevAppKey, indicadorSituacao, agenciaBeneficiario, contaBeneficiario)
            Return respostaBanco.Gravar(json, "boletos", caminho, $"JSON_BOLETO_BB_{indicadorSituacao}")
        End Function

        ''' <summary>One slip: MENSAGEM "OK" and the date it was received (dd.MM.yyyy) when the bank has it.</summary>
        Public Function ListarBoletoPorTituloDeCobranca(url As String, token As String, numeroTituloCobranca As String, gwDevAppKey As String,
                                                        numeroConvenio As Integer) As entidadeListarBoletoPorTituloDeCobrancaBancoDoBrasil
            Dim retorno As New entidadeListarBoletoPorTituloDeCobrancaBancoDoBrasil
            Dim json As String = New BoletoBancoDoBrasil().ListarBoletoPorTituloDeCobranca(url, token, numeroTituloCobranca, gwDevAppKey, numeroConvenio)
            If String.IsNullOrWhiteSpace(json) Then
                retorno.MENSAGEM = regraNegocioSicoob.SemRetorno
                Return retorno
            End If
            retorno.MENSAGEM = "OK"
            retorno.DATARECEBIMENTOTITULO = CStr(JObject.Parse(json)("dataRecebimentoTitulo"))
            Return retorno
        End Function

        Public Function BaixarBoleto(url As String, token As String, gwDevAppKey As String, numeroTituloCliente As String, numeroConvenio As Integer) As entidadeBaixarBoletosBancoDoBrasil
            Dim json As String = New BoletoBancoDoBrasil().BaixarBoleto(url, token, gwDevAppKey, numeroTituloCliente, numeroConvenio)
            Return New entidadeBaixarBoletosBancoDoBrasil With {.MENSAGEM = If(String.IsNullOrWhiteSpace(json), regraNegocioSicoob.SemRetorno, regraNegocioSicoob.BaixadoComSucesso)}
        End Function
    End Class
End Namespace
