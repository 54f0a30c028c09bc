/*
 * Exchanges a signed assertion for an access token. It POSTs the OAuth JWT-bearer grant to url,
 * with the grant type and assertion in the query string. It returns access_token from the JSON
 * reply, or an empty string on any non-success status.
 */
using dalmera.Bancos.Bradesco.Entidade;
using Newtonsoft.Json;
using RestSharp;
using System;

namespace dalmera.Bancos.Bradesco
{
    public class TokenBradesco
    {
        public string GerarToken(string url, string assertion)
        {
            RestClient clientRestClient = new RestClient(url);
            RestRequest request = new RestRequest("?grant_type=urn:ietf:params:oauth:grant-type:jwt-bearer&assertion=" + assertion, Method.Get);
            request.AddHeader("Content-Type", "application/x-www-form-urlencoded");
            var response = clientRestClient.ExecutePost(request);
            if (!response.IsSuccessStatusCode)
            {
                return string.Empty;
            }
            var result = JsonConvert.DeserializeObject<Token>(response.Content);
            return result.access_token;
        }
    }
}
