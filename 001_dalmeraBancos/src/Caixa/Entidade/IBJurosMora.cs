/*
 * IncluirBoleto always sends tipo ISENTO with valor 0, so data and percentual stay null and are
 * omitted from the JSON.
 */
using Newtonsoft.Json;

namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBJurosMora
	{
		public string tipo { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public string data { get; set; }
		public double valor { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public double? percentual { get; set; }
	}
}
