/*
 * IncluirBoleto fills pessoa_juridica when the stripped document has more than 11 digits and
 * pessoa_fisica otherwise. The null member is dropped from the JSON.
 */
using Newtonsoft.Json;

namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBPagador
	{
		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public IBPessoaFisica pessoa_fisica { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public IBPessoaJuridica pessoa_juridica { get; set; }
		public IBEndereco endereco { get; set; }
	}
}
