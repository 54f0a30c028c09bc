/*
 * Holds either a natural-person or a legal-entity identity, and whichever member is left null is
 * dropped from the JSON.
 */
using Newtonsoft.Json;

namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBBeneficiarioFinal
	{
		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public IBPessoaFisica pessoa_fisica { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public IBPessoaJuridica pessoa_juridica { get; set; }
	}
}
