/*
 * Holds access_token from the token JSON; TokenSicoob.GerarToken reads only this field.
 */
namespace dalmera.Bancos.Sicoob.Entidade
{
    public class Token
    {
        public string access_token;
    }
}
