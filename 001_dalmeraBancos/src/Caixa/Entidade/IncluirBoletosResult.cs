/*
 * Top-level wrapper for reading dados_complementares from a response, while IncluirBoleto itself
 * returns the raw JSON string.
 */
namespace dalmera.Bancos.Caixa.Entidade
{
	public class IncluirBoletosResult
	{
		public IBResultDadosComplementares dados_complementares { get; set; }
	}
}
