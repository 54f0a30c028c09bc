/*
 * Request body classes for changing a Pix charge, which PixSicoob.AlterarPix serializes with
 * Newtonsoft.Json. Properties marked NullValueHandling.Ignore drop their key from the JSON when
 * null instead of sending null. PixSicoob fills only calendario, devedor, valor and chave, so loc,
 * status, solicitacaoPagador and infoAdicionais stay out of the body it sends. BaixarBoletos
 * carries only a client number and a modality code.
 */
using Newtonsoft.Json;
using System.Collections.Generic;

namespace dalmera.Bancos.Sicoob.Entidade
{
    public class APCalendario
    {
        public int expiracao { get; set; }
    }

    public class APDevedor
    {
        /// <summary>
        /// PixSicoob sets cpf only for an 11-character document and cnpj only for a 14-character
        /// one, so at most one of them appears in the JSON. A document of any other length sends
        /// neither.
        /// </summary>
        [JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
        public string cpf { get; set; }
        public string nome { get; set; }
        [JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
        public string cnpj { get; set; }
    }

    public class APInfoAdicionai
    {
        public string nome { get; set; }
        public string valor { get; set; }
    }

    public class APLoc
    {
        public int id { get; set; }
    }

    public class AlterarPix
    {
        public APCalendario calendario { get; set; }
        [JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
        public APDevedor devedor { get; set; }
        [JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
        public APLoc loc { get; set; }
        [JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
        public string status { get; set; }
        /// <summary>
        /// Filled as a dot-decimal string with two places, e.g. 10.5 becomes "10.50".
        /// </summary>
        public APValor valor { get; set; }
        public string chave { get; set; }
        [JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
        public string solicitacaoPagador { get; set; }
        [JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
        public List<APInfoAdicionai> infoAdicionais { get; set; }
    }

    public class APValor
    {
        public string original { get; set; }
    }

    public class BaixarBoletos
    {
        public int numeroCliente { get; set; }
        public int codigoModalidade { get; set; }
    }
}
