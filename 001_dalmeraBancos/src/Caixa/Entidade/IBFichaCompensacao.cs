/*
 * Wraps the message lines, and a null list is left out of the JSON.
 */
using Newtonsoft.Json;
using System.Collections.Generic;

namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBFichaCompensacao
	{
		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public List<IBMensagem> mensagem { get; set; }
	}
}
