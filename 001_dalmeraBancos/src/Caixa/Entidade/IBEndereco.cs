/*
 * Payer address. IncluirBoleto cuts logradouro to 40 characters and cidade to 15 before stripping
 * non-alphanumerics.
 */
using System;

namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBEndereco
	{
		public string logradouro { get; set; }
		public string bairro { get; set; }
		public string cidade { get; set; }
		public string uf { get; set; }
		public Int32 cep { get; set; }
	}
}
