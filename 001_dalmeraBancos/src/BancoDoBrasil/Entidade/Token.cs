/*
 * Maps the token reply; Newtonsoft fills the public access_token field by name.
 */
namespace dalmera.Bancos.BancoDoBrasil.Entidade
{
    public class Token
    {
        public string access_token;
    }
}
