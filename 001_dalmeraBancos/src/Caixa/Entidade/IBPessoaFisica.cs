/*
 * cpf is held as Int64, so any leading zeros of the digits are lost in the JSON.
 */
using System;

namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBPessoaFisica
	{
		public Int64 cpf { get; set; }
		public string nome { get; set; }
	}
}
