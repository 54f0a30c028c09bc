using dalmera.Bancos.Caixa.Entidade;
using Newtonsoft.Json;
using RestSharp;
using System;

namespace dalmera.Bancos.Caixa
{
	/// <summary>
	/// Obtains an OAuth access token using the client-credentials grant.
	/// </summary>
	public class TokenCaixaEconomica
	{
		/// <summary>
		/// Returns the access token, or an empty string when the token endpoint answers with a
		/// non-success status.
		/// </summary>
		public string GerarToken(string url, string clientId, string clientSecret, string scope)
		{
			string returnToken = string.Empty;
			var client = new RestClient(url);

			// Configura a requisição
			var request = new RestRequest("", Method.Get);
			// The credentials are sent as form fields, so the content type must stay
			// form-urlencoded.
			request.AddHeader("Content-Type", "application/x-www-form-urlencoded");

			// Configura os parâmetros do form-data
			request.AddParameter("grant_type", "client_credentials");
			request.AddParameter("client_id", clientId);
			request.AddParameter("client_secret", clientSecret);

			// Adiciona o scope, caso tenha valor
			if (!string.IsNullOrEmpty(scope))
			{
				request.AddParameter("scope", scope);
			}

			// Executa a requisição como POST
			var response = client.ExecutePost(request);

			// Retorna vazio se houve erro
			if (!response.IsSuccessStatusCode)
			{
				return string.Empty;
			}

			// Converte o JSON da resposta para obter o token.
			Token tokenObj = JsonConvert.DeserializeObject<Token>(response.Content);
			// Only access_token is read, and any expiry the server sends is ignored.
			returnToken = tokenObj.access_token;

			return returnToken;
		}
	}
}
