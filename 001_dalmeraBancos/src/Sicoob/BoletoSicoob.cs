/*
 * Calls a bank's boleto REST endpoints over mutual TLS to register a boleto with an attached Pix
 * charge, to write one off, and to look one up. Each method loads the client certificate from a
 * file and builds its own handler and HttpClient, which it disposes before returning. Each method
 * sends a bearer token and a client_id header, and any body is JSON serialized with Newtonsoft. No
 * state is kept between calls, so the methods can be called in any order. Each one blocks on the
 * async calls and returns an empty string for any non-success status.
 */
using dalmera.Bancos.Sicoob.Entidade;
using dalmera.ENTIDADE;
using Newtonsoft.Json;
using System;
using System.Net;
using System.Net.Http;
using System.Net.Security;
using System.Security;
using System.Security.Authentication;
using System.Security.Cryptography.X509Certificates;
using System.Text;

namespace dalmera.Bancos.Sicoob
{
    public class BoletoSicoob
    {
        /// <summary>
        /// Registers one boleto. It combines the fixed account and collection settings passed as
        /// parameters with the payer, amount, due date and invoice number from the entity. It
        /// returns the raw JSON response body.
        /// </summary>
        public string IncluirBoleto(
                                    string token,
                                    string clientId,
                                    string path,
                                    string certificadoSenha,
                                    string url,
                                    int numeroContrato,
                                    int modalidade,
                                    int numeroContaCorrente,
                                    string especieDocumento,
                                    int tipoDesconto,
                                    int tipoMulta,
                                    int tipoJurosMora,
                                    int numeroParcela,
                                    int identificacaoEmissaoBoleto,
                                    int identificacaoDistribuicaoBoleto,
                                    entidadeBoletoHibrido entidadeBoletoHibrido)
        {
            string retorno = string.Empty;


            // The certificate is read from the file on every call. A wrong password or a missing
            // file throws here, before any request is made.
            X509Certificate2 clientCert = new X509Certificate2($"{path}", $"{certificadoSenha}");

            // With Manual, only the certificates added to ClientCertificates are offered to the
            // server, and only TLS 1.2 is negotiated.
            var handler = new HttpClientHandler
            {
                ClientCertificateOptions = ClientCertificateOption.Manual,
                SslProtocols = SslProtocols.Tls12,

                ServerCertificateCustomValidationCallback =
                    (httpRequestMessage, cert, certChain, policyErrors) =>
                    {
                        // The server certificate is accepted only when the platform's own chain
                        // and name checks report no policy error.
                        return policyErrors == SslPolicyErrors.None;
                    }
            };


            handler.ClientCertificates.Add(clientCert);

            using (var httpClient = new HttpClient(handler))
            {
                // The default headers go on every request from this client, which here sends a
                // single POST.
                httpClient.DefaultRequestHeaders.Add("Authorization", $"Bearer {token}");
                httpClient.DefaultRequestHeaders.Add("Accept", "application/json");
                httpClient.DefaultRequestHeaders.Add("client_id", clientId);

                string diaEmissao;
                string mesEmissao;
                string anoEmissao;
                string diaVencimento;
                string mesVencimento;
                string anoVencimento;
                string diaWithMais180Days;
                string mesWithMais180Days;
                string anoWithMais180Days;

                // Dates are built by hand as yyyy-MM-dd by zero-padding day and month, so day 7
                // becomes "07" and month 12 stays "12". The emission date is the current local
                // date.
                if (DateTime.Now.Day <= 9)
                    diaEmissao = $"0{DateTime.Now.Day}";
                else
                    diaEmissao = $"{DateTime.Now.Day}";

                if (DateTime.Now.Month <= 9)
                    mesEmissao = $"0{DateTime.Now.Month}";
                else
                    mesEmissao = $"{DateTime.Now.Month}";

                anoEmissao = $"{DateTime.Now.Year}";

                if (entidadeBoletoHibrido.DATAVENCIMENTO.Day <= 9)
                    diaVencimento = $"0{entidadeBoletoHibrido.DATAVENCIMENTO.Day}";
                else
                    diaVencimento = $"{entidadeBoletoHibrido.DATAVENCIMENTO.Day}";

                if (entidadeBoletoHibrido.DATAVENCIMENTO.Month <= 9)
                    mesVencimento = $"0{entidadeBoletoHibrido.DATAVENCIMENTO.Month}";
                else
                    mesVencimento = $"{entidadeBoletoHibrido.DATAVENCIMENTO.Month}";

                anoVencimento = $"{entidadeBoletoHibrido.DATAVENCIMENTO.Year}";

                // The payment limit is the due date plus 179 days. AddDays rolls over months and
                // years, so day, month and year are read again from the shifted value.
                DateTime nextWith180Days = entidadeBoletoHibrido.DATAVENCIMENTO.AddDays(179);
                if (nextWith180Days.Day <= 9)
                    diaWithMais180Days = $"0{nextWith180Days.Day}";
                else
                    diaWithMais180Days = $"{nextWith180Days.Day}";

                if (nextWith180Days.Month <= 9)
                    mesWithMais180Days = $"0{nextWith180Days.Month}";
                else
                    mesWithMais180Days = $"{nextWith180Days.Month}";

                anoWithMais180Days = $"{nextWith180Days.Year}";

                var body = new IncluirBoletos();

                body.numeroCliente = numeroContrato;
                body.codigoModalidade = modalidade;
                body.numeroContaCorrente = numeroContaCorrente;
                body.codigoEspecieDocumento = especieDocumento;
                body.dataEmissao = $"{anoEmissao}-{mesEmissao}-{diaEmissao}";
                // The invoice number is sent as text in seuNumero.
                body.seuNumero = Convert.ToString(entidadeBoletoHibrido.NUMNF);
                body.identificacaoEmissaoBoleto = identificacaoEmissaoBoleto;
                body.identificacaoDistribuicaoBoleto = identificacaoDistribuicaoBoleto;
                body.valor = Convert.ToDouble(entidadeBoletoHibrido.VALOR);
                body.dataVencimento = $"{anoVencimento}-{mesVencimento}-{diaVencimento}";
                body.dataLimitePagamento = $"{anoWithMais180Days}-{mesWithMais180Days}-{diaWithMais180Days}";

                body.tipoDesconto = tipoDesconto;
                body.tipoMulta = tipoMulta;
                body.tipoJurosMora = tipoJurosMora;
                body.numeroParcela = numeroParcela;

                // CPF/CNPJ is stripped of ".", "-" and "/", so "123.456.789-00" becomes
                // "12345678900". The CEP loses its hyphen. A null CPFCNPJ or CEP throws a
                // NullReferenceException.
                body.pagador = new IBPagador()
                {
                    numeroCpfCnpj = entidadeBoletoHibrido.CPFCNPJ.Replace(".", "").Replace("-", "").Replace("/", ""),
                    nome = entidadeBoletoHibrido.NOME,
                    endereco = entidadeBoletoHibrido.ENDERECO,
                    bairro = entidadeBoletoHibrido.BAIRRO,
                    cidade = entidadeBoletoHibrido.CIDADE,
                    cep = entidadeBoletoHibrido.CEP.Replace("-", ""),
                    uf = entidadeBoletoHibrido.UF
                };
                // No PDF is requested, so the response carries only the boleto data.
                body.gerarPdf = false;
                body.codigoCadastrarPIX = 1; //Gerar Cobrança Pix. Indica se deve criar uma cobrança imediata do PIX em conjunto com o boleto.Utilize 1 para indicar que deverá ser adicionado PIX da Cobrança.Para não gerar o PIX, informe 0.

                StringContent stringContent = new StringContent(JsonConvert.SerializeObject(body) ?? "", Encoding.UTF8, "application/json");
                // .Result blocks the calling thread, and a transport failure comes out as an
                // AggregateException rather than as an empty string.
                HttpResponseMessage retornoRequisicao = httpClient.PostAsync(url, stringContent).Result;
                if (retornoRequisicao.IsSuccessStatusCode)
                {
                    retorno = retornoRequisicao.Content.ReadAsStringAsync().Result;
                }
                else
                {
                    // Any non-success status discards the response body. The caller gets the same
                    // empty string for every kind of rejection.
                    return string.Empty;
                }
            }

            return retorno;
        }

        /// <summary>
        /// Writes off one boleto, identified by the entity's NOSSONUMERO. The identifier goes in
        /// the URL, and the client number and modality go in the body.
        /// </summary>
        public string BaixarBoleto(string token,
                                    string clientId,
                                    string path,
                                    string certificadoSenha,
                                    string url,
                                    int numeroContrato,
                                    int modalidade,
                                    entidadeBoletoHibrido entidadeBoletoHibrido)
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
                // The URL is a template: the literal ":nossoNumero" is replaced by the boleto's
                // number. A URL without that marker is sent unchanged.
                url = url.Replace(":nossoNumero", entidadeBoletoHibrido.NOSSONUMERO);

                // Headers are set on the request rather than on the client. The effect is the same
                // for this single send.
                HttpRequestMessage request = new HttpRequestMessage(new HttpMethod("POST"), url);
                request.Headers.Add("client_id", clientId);
                request.Headers.Add("Authorization", $"Bearer {token}");
                request.Headers.Add("Accept", "application/json");


                // The body holds only the client number and the modality.
                var body = new BaixarBoletos();

                body.numeroCliente = numeroContrato;
                body.codigoModalidade = modalidade;

                StringContent stringContent = new StringContent(JsonConvert.SerializeObject(body) ?? "", Encoding.UTF8, "application/json");
                request.Content = stringContent;

                HttpResponseMessage retornoRequisicao = httpClient.SendAsync(request).Result;
                if (retornoRequisicao.IsSuccessStatusCode)
                {
                    var s = retornoRequisicao.Content.ReadAsStringAsync().Result;
                    // The status code name is returned instead of the body, for example "OK" for
                    // 200 or "NoContent" for 204. A non-empty result therefore means success.
                    retorno = Convert.ToString(retornoRequisicao.StatusCode);
                }
                else
                {
                    return string.Empty;
                }
            }

            return retorno;
        }

        /// <summary>
        /// Looks up one boleto by client number, modality and NOSSONUMERO, and returns the JSON
        /// response as text.
        /// </summary>
        public string ConsultarBoleto(string token,
                                        string clientId,
                                        string path,
                                        string certificadoSenha,
                                        string url,
                                        int numeroContrato,
                                        int modalidade,
                                        entidadeBoletoHibrido entidadeBoletoHibrido)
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
                // NOSSONUMERO is parsed as a long before it goes into the query, which drops
                // leading zeros ("000123" becomes 123). A non-numeric value throws a
                // FormatException.
                url = $"{url}?numeroCliente={numeroContrato}&codigoModalidade={modalidade}&nossoNumero={Convert.ToInt64(entidadeBoletoHibrido.NOSSONUMERO)}";

                HttpRequestMessage request = new HttpRequestMessage(new HttpMethod("GET"), url);
                request.Headers.Add("client_id", clientId);
                request.Headers.Add("Authorization", $"Bearer {token}");
                request.Headers.Add("Accept", "application/json");

                HttpResponseMessage retornoRequisicao = httpClient.SendAsync(request).Result;
                if (retornoRequisicao.IsSuccessStatusCode)
                {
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
