/*
 * Minimum and maximum amount pair referenced by IBPagamento.valor.
 */
namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBValor
	{
		public double minimo { get; set; }
		public double maximo { get; set; }
	}
}
