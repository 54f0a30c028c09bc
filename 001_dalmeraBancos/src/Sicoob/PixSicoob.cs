/*
 * Calls the bank's Pix charge endpoints over mutual TLS. Each method loads the client certificate
 * from a file path and password, builds a new handler and HttpClient limited to TLS 1.2, and sends
 * the bearer token, client_id and a JSON Accept header. IncluirPix POSTs a new charge and returns
 * the response body. AlterarPix PATCHes a charge found by TXID, and BaixarPix PATCHes only its
 * status; both return the status code name. ConsultarPixPorData GETs charges in a date range.
 * Every method blocks on .Result and returns an empty string on a non-success status.
 */
using dalmera.Bancos.Sicoob.Entidade;
using dalmera.ENTIDADE;
using Newtonsoft.Json;
using System;
using System.Globalization;
using System.Net.Http;
using System.Security.Authentication;
using System.Security.Cryptography.X509Certificates;
using System.Text;

namespace dalmera.Bancos.Sicoob
{
    public class PixSicoob
    {
        public bool blnGerarPixVencido { get; set; } = false;

        /// <summary>
        /// Returns the raw JSON of the created charge, or an empty string when the server rejects
        /// the request.
        /// </summary>
        public string IncluirPix(string token, string clientId, string path, string certificadoSenha, string url, entidadePix entidadePix)
        {
            string retorno = string.Empty;

            // Reads the certificate file on every call; a wrong path or password throws before any
            // request is sent.
            X509Certificate2 certificate = new X509Certificate2(path, certificadoSenha);
            var handler = new HttpClientHandler
            {
                ClientCertificateOptions = ClientCertificateOption.Manual,
                SslProtocols = SslProtocols.Tls12,
            };
            // With Manual options, this certificate is the one offered in the TLS handshake.
            handler.ClientCertificates.Add(certificate);

            using (var client = new HttpClient(handler))
            {
                client.DefaultRequestHeaders.Add("Authorization", "Bearer " + token);
                client.DefaultRequestHeaders.Add("Accept", "application/json");
                client.DefaultRequestHeaders.Add("client_id", clientId);

                // A Windows time-zone id; FindSystemTimeZoneById throws TimeZoneNotFoundException
                // on a system that does not know it.
                TimeZoneInfo fusoHorarioCuiaba = TimeZoneInfo.FindSystemTimeZoneById("E. South America Standard Time");

                DateTime dataAtualCuiaba = DateTime.Now;
                // ToShortDateString and Convert.ToDateTime strip the clock time to midnight of
                // today (D), and ConvertTimeFromUtc treats that midnight as UTC. In the UTC-3 zone
                // this gives 21:00 on D-1.
                dataAtualCuiaba = TimeZoneInfo.ConvertTimeFromUtc(Convert.ToDateTime(dataAtualCuiaba.ToShortDateString()), fusoHorarioCuiaba);
                // Adding one day moves the start to 21:00 on D.
                DateTime dataInicioCuiaba = dataAtualCuiaba.AddDays(1);

                DateTime dataVencimentoCuiaba = entidadePix.DATAVENCIMENTO;
                // Applies the same treatment to the due date V, giving 21:00 on V-1.
                dataVencimentoCuiaba = TimeZoneInfo.ConvertTimeFromUtc(Convert.ToDateTime(dataVencimentoCuiaba.ToShortDateString()), fusoHorarioCuiaba);
                // The end is 21:00 on V+60. Because both ends carry the same shift, the offsets
                // cancel out.
                DateTime dataFimCuiaba = dataVencimentoCuiaba.AddDays(61);

                // Example: a due date 10 days ahead gives (V+60)−D = 70 days, i.e. 6,048,000
                // seconds. GERAR_VENCIDO fixes the value at 120 seconds. A due date 60 or more
                // days in the past yields zero or a negative count.
                int segundosTotais = entidadePix.GERAR_VENCIDO ? 120 : (int)(dataFimCuiaba - dataInicioCuiaba).TotalSeconds;

                var body = new IncluirPix
                {
                    calendario = new IPCalendario
                    {
                        expiracao = segundosTotais
                    },

                    devedor = new IPDevedor
                    {
                        cpf = entidadePix.CPFCNPJ.Length == 11 ? entidadePix.CPFCNPJ : null,
                        cnpj = entidadePix.CPFCNPJ.Length == 14 ? entidadePix.CPFCNPJ : null,
                        nome = entidadePix.NOME
                    },

                    valor = new IPValor
                    {
                        original = entidadePix.VALOR.ToString("F2", CultureInfo.InvariantCulture)
                    },

                    chave = entidadePix.CHAVEPIX
                };

                var content = new StringContent(JsonConvert.SerializeObject(body) ?? "", Encoding.UTF8, "application/json");

                // Blocking on .Result wraps network failures in an AggregateException instead of
                // the plain exception.
                var response = client.PostAsync(url, content).Result;

                // On failure, the status and error body are discarded, so callers see only an
                // empty string.
                if (!response.IsSuccessStatusCode) { return string.Empty; }

                retorno = response.Content.ReadAsStringAsync().Result;
            }

            return retorno;
        }
        /// <summary>
        /// Returns the status code name, e.g. "OK" for 200, rather than the response body; on
        /// failure it returns an empty string.
        /// </summary>
        public string AlterarPix(string token, string clientId, string path, string certificadoSenha, string url, entidadePix entidadePix)
        {
            string retorno = string.Empty;

            X509Certificate2 certificate = new X509Certificate2(path, certificadoSenha);
            var handler = new HttpClientHandler
            {
                ClientCertificateOptions = ClientCertificateOption.Manual,
                SslProtocols = SslProtocols.Tls12,
            };
            handler.ClientCertificates.Add(certificate);

            using (var client = new HttpClient(handler))
            {
                // The url must contain the literal ":txid" placeholder; without it, the charge id
                // never reaches the URL.
                url = url.Replace(":txid", entidadePix.TXID);

                // Headers go on this request message, not on DefaultRequestHeaders, and are sent
                // only with this PATCH.
                var request = new HttpRequestMessage(new HttpMethod("PATCH"), url);
                request.Headers.Add("Authorization", "Bearer " + token);
                request.Headers.Add("Accept", "application/json");
                request.Headers.Add("client_id", clientId);

                TimeZoneInfo fusoHorarioCuiaba = TimeZoneInfo.FindSystemTimeZoneById("E. South America Standard Time");

                DateTime dataAtualCuiaba = DateTime.Now;
                dataAtualCuiaba = TimeZoneInfo.ConvertTimeFromUtc(Convert.ToDateTime(dataAtualCuiaba.ToShortDateString()), fusoHorarioCuiaba);
                DateTime dataInicioCuiaba = dataAtualCuiaba.AddDays(1);

                DateTime dataVencimentoCuiaba = entidadePix.DATAVENCIMENTO;
                dataVencimentoCuiaba = TimeZoneInfo.ConvertTimeFromUtc(Convert.ToDateTime(dataVencimentoCuiaba.ToShortDateString()), fusoHorarioCuiaba);
                DateTime dataFimCuiaba = dataVencimentoCuiaba.AddDays(61);

                // Unlike IncluirPix, GERAR_VENCIDO is not consulted here; the expiration always
                // comes from today and the due date.
                int segundosTotais = (int)(dataFimCuiaba - dataInicioCuiaba).TotalSeconds;

                var body = new AlterarPix
                {
                    calendario = new APCalendario
                    {
                        expiracao = segundosTotais
                    },

                    devedor = new APDevedor
                    {
                        cpf = entidadePix.CPFCNPJ.Length == 11 ? entidadePix.CPFCNPJ : null,
                        cnpj = entidadePix.CPFCNPJ.Length == 14 ? entidadePix.CPFCNPJ : null,
                        nome = entidadePix.NOME
                    },

                    valor = new APValor
                    {
                        original = entidadePix.VALOR.ToString("F2", CultureInfo.InvariantCulture)
                    },

                    chave = entidadePix.CHAVEPIX
                };

                var content = new StringContent(JsonConvert.SerializeObject(body) ?? "", Encoding.UTF8, "application/json");
                request.Content = content;

                var response = client.SendAsync(request).Result;

                if (!response.IsSuccessStatusCode) { return string.Empty; }

                var retornoAlteracaoPix = response.Content.ReadAsStringAsync().Result;
                // Convert.ToString of an HttpStatusCode yields its enum name, e.g. "OK" or
                // "NoContent".
                retorno = Convert.ToString(response.StatusCode);
            }

            return retorno;
        }
        /// <summary>
        /// Appends "/" and the TXID to url, so url must not already end in a slash. Returns the
        /// status code name, or an empty string on failure.
        /// </summary>
        public string BaixarPix(string token, string clientId, string path, string certificadoSenha, string url, string status, entidadePix entidadePix)
        {
            string retorno = string.Empty;

            X509Certificate2 certificate = new X509Certificate2(path, certificadoSenha);
            var handler = new HttpClientHandler
            {
                ClientCertificateOptions = ClientCertificateOption.Manual,
                SslProtocols = SslProtocols.Tls12,
            };
            handler.ClientCertificates.Add(certificate);

            using (var client = new HttpClient(handler))
            {
                var request = new HttpRequestMessage(new HttpMethod("PATCH"), url + "/" + entidadePix.TXID);
                request.Headers.Add("client_id", clientId);
                request.Headers.Add("Authorization", "Bearer " + token);
                request.Headers.Add("Accept", "application/json");

                var body = new BaixarPix();

                // BaixarPix has no null-ignore attribute, so a null status is sent as
                // "status":null.
                body.status = status;

                var content = new StringContent(JsonConvert.SerializeObject(body) ?? "", Encoding.UTF8, "application/json");
                request.Content = content;

                var response = client.SendAsync(request).Result;

                if (!response.IsSuccessStatusCode) { return string.Empty; }

                var retornoAlteracaoPix = response.Content.ReadAsStringAsync().Result;
                retorno = Convert.ToString(response.StatusCode);
            }

            return retorno;
        }
        /// <summary>
        /// Returns the raw JSON page of charges between the two dates for the given status and page
        /// number, or an empty string on failure.
        /// </summary>
        public string ConsultarPixPorData(string token, string clientId, string path, string certificadoSenha, string url, DateTime dataInicio, DateTime dataFim, string status, int paginacao)
        {
            string retorno = string.Empty;

            X509Certificate2 certificate = new X509Certificate2(path, certificadoSenha);
            var handler = new HttpClientHandler
            {
                ClientCertificateOptions = ClientCertificateOption.Manual,
                SslProtocols = SslProtocols.Tls12,
            };
            handler.ClientCertificates.Add(certificate);

            using (var client = new HttpClient(handler))
            {
                // SpecifyKind relabels the value as UTC without shifting the clock time, so the
                // calendar dates given are read as UTC dates.
                dataInicio = DateTime.SpecifyKind(dataInicio, DateTimeKind.Utc);
                dataFim = DateTime.SpecifyKind(dataFim, DateTimeKind.Utc);
                // Stretches the end to the last millisecond of its day: a midnight dataFim becomes
                // 23:59:59.999 of the same date. A dataFim that carries a time moves a full day
                // past that time instead.
                dataFim = dataFim.AddDays(1).AddMilliseconds(-1);

                // EscapeDataString turns each ':' into %3A, e.g. T00%3A00%3A00.000Z, so the
                // timestamps survive as query values.
                string dataInicioFormatada = Uri.EscapeDataString(dataInicio.ToString("yyyy-MM-ddTHH:mm:ss.fffZ"));
                string dataFimFormatada = Uri.EscapeDataString(dataFim.ToString("yyyy-MM-ddTHH:mm:ss.fffZ"));
                // status and paginacao are inserted without escaping, so status must already be
                // URL-safe. paginacao goes into paginacao.paginaAtual as the page to fetch.
                url = $"{url}?inicio={dataInicioFormatada}&fim={dataFimFormatada}&status={status}&paginacao.paginaAtual={paginacao}";

                var request = new HttpRequestMessage(new HttpMethod("GET"), url);

                request.Headers.Add("client_id", clientId);
                request.Headers.Add("Authorization", "Bearer " + token);
                request.Headers.Add("Accept", "application/json");

                var response = client.SendAsync(request).Result;

                if (!response.IsSuccessStatusCode) { return string.Empty; }

                retorno = response.Content.ReadAsStringAsync().Result;
            }

            return retorno;
        }
    }
}
