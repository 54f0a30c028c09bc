/*
 * Minimum and maximum percentage pair referenced by IBPagamento.percentual.
 */
namespace dalmera.Bancos.Caixa.Entidade
{
	public class IBPercentual
	{
		public double minimo { get; set; }
		public double maximo { get; set; }
	}
}
