/*
 * cnpj is an Int64 parsed from the digits alone, so leading zeros vanish in the JSON.
 */
using System;

namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBPessoaJuridica
	{
		public Int64 cnpj { get; set; }
		public string razao_social { get; set; }
	}
}
