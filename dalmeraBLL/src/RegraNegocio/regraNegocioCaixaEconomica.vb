Imports dalmera.Bancos.Caixa
Imports dalmera.Bancos.Caixa.Entidade
Imports dalmera.ENTIDADE

Namespace RegraNegocio
    ''' <summary>
    ''' Caixa's slip calls for the screens and the return service: each one calls 001's client and turns its
    ''' JSON into the entity the caller reads; a refused call (001 answers "") gives MENSAGEM
    ''' regraNegocioSicoob.SemRetorno.
    ''' </summary>
    Public Class regraNegocioCaixaEconomica

        Public Function GerarToken(url As String, clientId As String, clientSecret As String, scope As String) As String
            Return New TokenCaixaEconomica().GerarToken(url, clientId, clientSecret, scope)
        End Function

        ''' <summary>Registers the slip; on success the bank's nosso número, bar code, line and PIX copy-and-paste code.</summary>
        Public Function IncluirBoleto(url As String, token As String, apiKey As String, idBeneficiario As Integer, cpfCnpjBeneficiario As String,
                                      numeroDocumento As String, entidadeBoletoHibrido As entidadeBoletoHibrido) As entidadeIncluirBoletosCaixaEconomica
            Dim retorno As New entidadeIncluirBoletosCaixaEconomica
            Dim json As String = New BoletoCaixaEconomica().IncluirBoleto(url, token, apiKey, idBeneficiario, cpfCnpjBeneficiario, numeroDocumento, entidadeBoletoHibrido)
            Dim resultado As IncluirBoletosResult = respostaBanco.Ler(Of IncluirBoletosResult)(json)
            If resultado Is Nothing OrElse resultado.dados_complementares Is Nothing Then
                retorno.MENSAGEM = regraNegocioSicoob.SemRetorno
                Return retorno
            End If
            retorno.NOSSONUMERO = Convert.ToString(resultado.dados_complementares.nosso_numero)
            retorno.CODIGOBARRANUMERICO = resultado.dados_complementares.codigo_barras
            retorno.LINHADIGITAVEL = resultado.dados_complementares.linha_digitavel
            retorno.QRCODEURL = resultado.dados_complementares.qrcode
            Return retorno
        End Function

        ''' <summary>
        ''' The slip nossoNumero as the bank holds it, written as JSON_BOLETO_CAIXA_*.json into caminho; returns
        ''' the file's name, or "" when the bank has no such slip.
        ''' </summary>
        Public Function ListarBoletos(url As String, token As String, apiKey As String, idBeneficiario As Integer, nossoNumero As Long, caminho As String) As String
            Dim json As String = New BoletoCaixaEconomica().ListarBoletos(url, token, apiKey, idBeneficiario, nossoNumero)
            Return respostaBanco.Gravar(json, "dados_cadastrais", caminho, $"JSON_BOLETO_CAIXA_{nossoNumero}")
        End Function

        Public Function BaixarBoleto(url As String, token As String, apiKey As String, idBeneficiario As Integer, nossoNumero As Long) As entidadeBaixarBoletosCaixaEconomica
            Dim status As String = New BoletoCaixaEconomica().BaixarBoleto(url, token, apiKey, idBeneficiario, nossoNumero)
            Return New entidadeBaixarBoletosCaixaEconomica With {.MENSAGEM = If(String.IsNullOrEmpty(status), regraNegocioSicoob.SemRetorno, regraNegocioSicoob.BaixadoComSucesso)}
        End Function
    End Class
End Namespace
