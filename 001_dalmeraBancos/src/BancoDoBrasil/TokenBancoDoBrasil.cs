/*
 * Obtains a client-credentials access token by sending Basic credentials to the given URL. It
 * returns only access_token, or an empty string on a non-success status.
 */
using dalmera.Bancos.BancoDoBrasil.Entidade;
using Newtonsoft.Json;
using RestSharp;

namespace dalmera.Bancos.BancoDoBrasil
{
    public class TokenBancoDoBrasil 
    {
        public string GerarToken(string url, string basic)
        {
            string result = string.Empty;
            RestClient client;
            RestRequest request;
            RestResponse queryResult;

            client = new RestClient(url);
            // The grant type and the %20-separated scopes travel in the query string. ExecutePost
            // sends the request as POST even though it is built with Method.Get.
            request = new RestRequest("?grant_type=client_credentials&scope=cobrancas.boletos-requisicao%20cobrancas.boletos-info%20extrato-info", Method.Get);
            request.AddHeader("Content-Type", "application/x-www-form-urlencoded");
            // basic is appended unchanged, so it must already be the encoded credential string.
            request.AddHeader("Authorization", "Basic " + basic);

            queryResult = client.ExecutePost(request);


            if (!queryResult.IsSuccessStatusCode)
                return string.Empty;

            return JsonConvert.DeserializeObject<Token>(queryResult.Content).access_token;
        }

    }
}
