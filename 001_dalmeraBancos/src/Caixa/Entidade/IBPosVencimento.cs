/*
 * IncluirBoleto sends acao DEVOLVER with numero_dias 0, which leaves prazo_negativacao null and
 * omitted.
 */
using Newtonsoft.Json;
using System;

namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBPosVencimento
	{
		public string acao { get; set; }
		public Int32 numero_dias { get; set; }

		[JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
		public Int32? prazo_negativacao { get; set; }
	}
}
