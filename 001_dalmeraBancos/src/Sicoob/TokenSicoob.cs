using dalmera.Bancos.Sicoob.Entidade;
using Newtonsoft.Json;
using System.Collections.Generic;
using System.Net.Http;
using System.Security.Authentication;
using System.Security.Cryptography.X509Certificates;

namespace dalmera.Bancos.Sicoob
{
    /// <summary>
    /// Obtains a client-credentials access token over mutual TLS. GerarToken picks a scope list
    /// from typeScope, posts a form-encoded body with the client certificate attached, and returns
    /// access_token from the JSON response. It returns an empty string on a non-success status.
    /// </summary>
    public class TokenSicoob
    {
        public string GerarToken(string url, string clientId, string path, string certificadoSenha, string trustedServerCertPath, string typeScope)
        {
            string retorno = string.Empty;

            // Any typeScope other than "boletoHibrido" or "pix" leaves the scope empty, and the
            // request is still sent with an empty scope.
            string escopo = string.Empty;
            if (typeScope == "boletoHibrido")
            {
                escopo = "boletos_inclusao boletos_consulta boletos_alteracao webhooks_alteracao webhooks_consulta webhooks_inclusao";
            }
            else if (typeScope == "pix")
            {
                escopo = "cob.read cob.write cobv.write cobv.read lotecobv.write lotecobv.read pix.write pix.read webhook.read webhook.write payloadlocation.write payloadlocation.read";
            }

            // The certificate file is read on every call; a wrong path or password throws before
            // the POST.
            X509Certificate2 certificate = new X509Certificate2(path, certificadoSenha);
            var handler = new HttpClientHandler
            {
                ClientCertificateOptions = ClientCertificateOption.Manual,
                SslProtocols = SslProtocols.Tls12,
            };
      
            handler.ClientCertificates.Add(certificate);

            using (var client = new HttpClient(handler))
            {
                var body = new Dictionary<string, string>
                {
                    { "client_id", clientId },
                    { "grant_type", "client_credentials" },
                    { "scope", escopo },
                };
                // Form encoding turns the spaces between scopes into '+', which is how a
                // space-separated scope list travels in a form body.
                var content = new FormUrlEncodedContent(body);

                var response = client.PostAsync(url, content).Result;

                if (!response.IsSuccessStatusCode) { return string.Empty; }
            
                // If the JSON has no access_token key, the field stays null and null is returned.
                retorno = JsonConvert.DeserializeObject<Token>(response.Content.ReadAsStringAsync().Result).access_token;
            }

            return retorno;
        }
    }
}
