/*
 * GerarToken deserializes the token response into this class and returns only access_token.
 */
namespace dalmera.Bancos.Caixa.Entidade
{
	public class Token
	{
		public string access_token;
	}
}
