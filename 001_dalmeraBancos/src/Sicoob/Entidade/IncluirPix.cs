/*
 * Request and response shapes for creating a Pix charge. IncluirPix carries calendario, devedor,
 * valor and chave. IPDevedor drops a null cpf or cnpj, so PixSicoob sends only the one that
 * matches the document length. IPInfoAdicionais and IPLoc are declared, but IncluirPix has no
 * property of those types. IncluirPixResult describes the created charge with txid, status,
 * revision, location and brcode, though PixSicoob.IncluirPix returns the raw JSON text, not this
 * class.
 */
using Newtonsoft.Json;

namespace dalmera.Bancos.Sicoob.Entidade
{
    //INCLUIR PIX
    public class IPCalendario 
    { 
        /// <summary>
        /// Seconds of validity. PixSicoob either sets 120 or computes it from today and the due
        /// date.
        /// </summary>
        public int expiracao { get; set; } 
    }
    public class IPDevedor 
    { 
        [JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
        public string cpf { get; set; }
        public string nome { get; set; } 
        [JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
        public string cnpj { get; set; } 
    }
    public class IPInfoAdicionais 
    { 
        public string nome { get; set; } 
        public string valor { get; set; } 
    }
    public class IPLoc 
    { 
        public int id { get; set; } 
    }
    public class IncluirPix
    {
        public IPCalendario calendario { get; set; }
        public IPDevedor devedor { get; set; }
        public IPValor valor { get; set; }
        public string chave { get; set; }
    }
    public class IPValor 
    { 
        public string original { get; set; } 
    }

    //INCLUIR PIX RESULT
    public class IPResultCalendario
    {
        /// <summary>
        /// DateTime, so the creation timestamp is parsed when the response is deserialized.
        /// </summary>
        public System.DateTime criacao { get; set; }
        public int expiracao { get; set; }
    }

    public class IPResultDevedor
    {
        public string cpf { get; set; }
        public string nome { get; set; }
    }

    public class IncluirPixResult
    {
        public IPResultCalendario calendario { get; set; }
        public string status { get; set; }
        /// <summary>
        /// Identifier of the charge, the same one that AlterarPix and BaixarPix put into the URL.
        /// </summary>
        public string txid { get; set; }
        public int revisao { get; set; }
        public string location { get; set; }
        public IPResultDevedor devedor { get; set; }
        public IPResultValor valor { get; set; }
        public string chave { get; set; }
        public string brcode { get; set; }
    }

    public class IPResultValor
    {
        public string original { get; set; }
        public int modalidadeAlteracao { get; set; }
    }
}
