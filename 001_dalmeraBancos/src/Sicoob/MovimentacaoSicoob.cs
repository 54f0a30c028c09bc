/*
 * Drives the bank's movement-file requests for registered collection. A POST asks for movements of
 * one type between two dates, a GET checks a request by its request code, and a second GET
 * downloads one file by request code and file id. Each method loads the client certificate and
 * builds its own handler and HttpClient, which it disposes on return. The later two methods take
 * the request code and file id as plain parameters, because this class does not parse or keep any
 * reply. Each method blocks and returns the raw response text, or an empty string on a non-success
 * status.
 */
using dalmera.Bancos.Sicoob.Entidade;
using dalmera.ENTIDADE;
using Newtonsoft.Json;
using System.Net;
using System.Net.Http;
using System.Net.Security;
using System.Security.Authentication;
using System.Security.Cryptography.X509Certificates;
using System.Text;

namespace dalmera.Bancos.Sicoob
{
    public class MovimentacaoSicoob
    {
        /// <summary>
        /// Asks for movements of type CODIGOSITUACAO from DATAINICIO to DATAFIM for one client. It
        /// returns the bank's reply as JSON text.
        /// </summary>
        public string SolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado(
                                                                                            string token,
                                                                                            string clientId,
                                                                                            string path,
                                                                                            string certificadoSenha,
                                                                                            string url,
                                                                                            int numeroContrato,
                                                                                            entidadeRetornoSicoob entidadeRetornoSicoob
                                                                                          )
        {
            string retorno = string.Empty;


            // A wrong password or an unreadable file throws here, before any header or body is
            // built.
            X509Certificate2 clientCert = new X509Certificate2($"{path}", $"{certificadoSenha}");

            // Only the added certificate is offered, only TLS 1.2 is allowed, and the server is
            // accepted only when no certificate policy error is reported.
            var handler = new HttpClientHandler
            {
                ClientCertificateOptions = ClientCertificateOption.Manual,
                SslProtocols = SslProtocols.Tls12,

                ServerCertificateCustomValidationCallback =
                    (httpRequestMessage, cert, certChain, policyErrors) =>
                    {
                        return policyErrors == SslPolicyErrors.None;
                    }
            };


            handler.ClientCertificates.Add(clientCert);

            using (var httpClient = new HttpClient(handler))
            {
                httpClient.DefaultRequestHeaders.Add("Authorization", $"Bearer {token}");
                httpClient.DefaultRequestHeaders.Add("Accept", "application/json");
                httpClient.DefaultRequestHeaders.Add("client_id", clientId);

                string diaMovimentoInicial;
                string mesMovimentoInicial;
                string anoMovimentoInicial;
                string diaMovimentoFinal;
                string mesMovimentoFinal;
                string anoMovimentoFinal;

                // Both dates are sent as yyyy-MM-dd by zero-padding day and month, so day 3 of
                // month 7 gives "…-07-03". The code does not check that the start comes before the
                // end.
                if (entidadeRetornoSicoob.DATAINICIO.Day <= 9)
                    diaMovimentoInicial = $"0{entidadeRetornoSicoob.DATAINICIO.Day}";
                else
                    diaMovimentoInicial = $"{entidadeRetornoSicoob.DATAINICIO.Day}";

                if (entidadeRetornoSicoob.DATAINICIO.Month <= 9)
                    mesMovimentoInicial = $"0{entidadeRetornoSicoob.DATAINICIO.Month}";
                else
                    mesMovimentoInicial = $"{entidadeRetornoSicoob.DATAINICIO.Month}";

                anoMovimentoInicial = $"{entidadeRetornoSicoob.DATAINICIO.Year}";

                if (entidadeRetornoSicoob.DATAFIM.Day <= 9)
                    diaMovimentoFinal = $"0{entidadeRetornoSicoob.DATAFIM.Day}";
                else
                    diaMovimentoFinal = $"{entidadeRetornoSicoob.DATAFIM.Day}";

                if (entidadeRetornoSicoob.DATAFIM.Month <= 9)
                    mesMovimentoFinal = $"0{entidadeRetornoSicoob.DATAFIM.Month}";
                else
                    mesMovimentoFinal = $"{entidadeRetornoSicoob.DATAFIM.Month}";

                anoMovimentoFinal = $"{entidadeRetornoSicoob.DATAFIM.Year}";

                var body = new SolicitarMovimentacaoCarteiraCobrancaRegistradaBeneficiarioInformado();

                body.numeroCliente = numeroContrato;
                // The entity's situation code is sent as the movement type.
                body.tipoMovimento = entidadeRetornoSicoob.CODIGOSITUACAO;
                body.dataInicial = $"{anoMovimentoInicial}-{mesMovimentoInicial}-{diaMovimentoInicial}";
                body.dataFinal = $"{anoMovimentoFinal}-{mesMovimentoFinal}-{diaMovimentoFinal}";

                StringContent stringContent = new StringContent(JsonConvert.SerializeObject(body) ?? "", Encoding.UTF8, "application/json");
                // .Result blocks the caller. Network failures surface as exceptions, not as an
                // empty string.
                HttpResponseMessage retornoRequisicao = httpClient.PostAsync(url, stringContent).Result;
                if (retornoRequisicao.IsSuccessStatusCode)
                {
                    retorno = retornoRequisicao.Content.ReadAsStringAsync().Result;
                }
                else
                {
                    // A non-success status returns an empty string and the response body is
                    // dropped.
                    return string.Empty;
                }
            }

            return retorno;
        }

        /// <summary>
        /// Asks for the state of an earlier movement request, identified by client number and
        /// request code. It returns the response text.
        /// </summary>
        public string ConsultarSituacaoSolicitacaoMovimentacao(
                                                                        string token,
                                                                        string clientId,
                                                                        string path,
                                                                        string certificadoSenha,
                                                                        string url,
                                                                        int numeroContrato,
                                                                        int codigoSolicitacao
                                                                     )
        {
            string retorno = string.Empty;


            X509Certificate2 clientCert = new X509Certificate2($"{path}", $"{certificadoSenha}");

            var handler = new HttpClientHandler
            {
                ClientCertificateOptions = ClientCertificateOption.Manual,
                SslProtocols = SslProtocols.Tls12,

                ServerCertificateCustomValidationCallback =
                    (httpRequestMessage, cert, certChain, policyErrors) =>
                    {
                        return policyErrors == SslPolicyErrors.None;
                    }
            };


            handler.ClientCertificates.Add(clientCert);

            using (var httpClient = new HttpClient(handler))
            {
                httpClient.DefaultRequestHeaders.Add("Authorization", $"Bearer {token}");
                httpClient.DefaultRequestHeaders.Add("Accept", "application/json");
                httpClient.DefaultRequestHeaders.Add("client_id", clientId);

                // The query is appended with "?", so url must be given without a query string of
                // its own.
                url += $"?numeroCliente={numeroContrato}&codigoSolicitacao={codigoSolicitacao}";

                // The Accept and client_id headers come from the client defaults set above.
                HttpResponseMessage retornoRequisicao = httpClient.GetAsync(url).Result;
                if (retornoRequisicao.IsSuccessStatusCode)
                {
                    retorno = retornoRequisicao.Content.ReadAsStringAsync().Result;
                }
                else
                {
                    // Any non-success status gives an empty string, with no trace of the reason.
                    return string.Empty;
                }
            }

            return retorno;
        }

        /// <summary>
        /// Downloads one movement file, identified by client number, request code and file id. It
        /// returns the response content as a string.
        /// </summary>
        public string DownloadArquivoMovimentacao(
                                                                string token,
                                                                string clientId,
                                                                string path,
                                                                string certificadoSenha,
                                                                string url,
                                                                int numeroContrato,
                                                                int codigoSolicitacao,
                                                                int idArquivo
                                                           )
        {
            string retorno = string.Empty;


            X509Certificate2 clientCert = new X509Certificate2($"{path}", $"{certificadoSenha}");

            var handler = new HttpClientHandler
            {
                ClientCertificateOptions = ClientCertificateOption.Manual,
                SslProtocols = SslProtocols.Tls12,

                ServerCertificateCustomValidationCallback =
                    (httpRequestMessage, cert, certChain, policyErrors) =>
                    {
                        return policyErrors == SslPolicyErrors.None;
                    }
            };


            handler.ClientCertificates.Add(clientCert);

            using (var httpClient = new HttpClient(handler))
            {
                httpClient.DefaultRequestHeaders.Add("Authorization", $"Bearer {token}");
                httpClient.DefaultRequestHeaders.Add("Accept", "application/json");
                httpClient.DefaultRequestHeaders.Add("client_id", clientId);

                // All three identifiers go in the query string. As above, url must not already
                // contain "?".
                url += $"?numeroCliente={numeroContrato}&codigoSolicitacao={codigoSolicitacao}&idArquivo={idArquivo}";

                HttpResponseMessage retornoRequisicao = httpClient.GetAsync(url).Result;
                if (retornoRequisicao.IsSuccessStatusCode)
                {
                    // The content is read as text whatever its format, using the charset the
                    // response declares, and is returned unchanged.
                    retorno = retornoRequisicao.Content.ReadAsStringAsync().Result;
                }
                else
                {
                    return string.Empty;
                }
            }

            return retorno;
        }

    }
}
