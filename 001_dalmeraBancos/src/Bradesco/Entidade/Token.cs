/*
 * Holds the access_token field that GerarToken reads from the token reply.
 */
using Newtonsoft.Json;
using System.Net.Http;

namespace dalmera.Bancos.Bradesco.Entidade
{
    public class Token
    {
        public string access_token;
    }
}
