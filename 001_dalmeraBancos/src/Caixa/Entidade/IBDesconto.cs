/*
 * One discount entry in the optional descontos list of IBDadosCadastrais.
 */
namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBDesconto
	{
		public string tipo { get; set; }
		public string data { get; set; }
		public double valor { get; set; }
		public double percentual { get; set; }
	}
}
